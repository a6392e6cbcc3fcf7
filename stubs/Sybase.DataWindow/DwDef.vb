' Stand-in for the DataWindow library's object definitions (compiled objects of a library), read from plain XML files.
' Where: folder "dw" beside the program, one folder per library named without ".pbl" (LibraryList "a.pbl;b.pbl" searches
' dw/a then dw/b; an empty LibraryList searches every folder), one file per object: dw/<library>/<object>.xml.
' Format (attribute names are the property names Describe/Modify use; all optional but name):
' <dw presentation="grid|freeform|report" table="update_table" sort="col A, col2 D" filter="expr" rowsperpage="40">
'   <arg name="company_cd" type="string|number|long|datetime"/>   retrieval arguments, in order
'   <sql>SELECT a, b FROM t WHERE company_cd = :company_cd</sql>  select list in column order; :arg -> ODBC ? parameter
'   <column name="cd_x" dbname="cd" coltype="char(10)|long|number|decimal(2)|datetime|date" key="yes" identity="yes"
'           update="no" initial="0" tag="label" header="heading" width="80" visible="0" protect="1" format="#,##0"
'           edit="edit|dddw|checkbox|ddlb" dddw="d_child" data="data_col" display="display_col" on="1" off="0"
'           values="text1	v1/text2	v2" nilisnull="yes" x="" y="" height="" band="detail"/>
'           (a blank entry in a number column raises ItemError unless nilisnull="yes"; then it is null)
'   <compute name="total" expr="sum(amount for all)" band="summary" format=""/>   same expressions as SetFilter
'   <text name="title_t" text="caption" band="header" visible="1"/>
'   <group by="irai_id, todoke_id" newpage="no"/>                                 one per level, outer first
'   <prop name="DataWindow.Print.Orientation" value="1"/>
' </dw>
' Any other attribute (tabsequence, alignment, font, ...) is kept for the screen and answered by Describe.
' Expressions: columns, 'text', numbers, = <> < > <= >= like (% _) in (..) between .. and .., and/or, + -,
' isnull if datetime string(x, fmt) len left mid(x, n) page pagecount, sum/count(x [for all|for group n]).
Imports System.Xml
Namespace Sybase.DataWindow
    ' one column, computed field or text object; A holds every attribute
    Friend Class DwObj
        Friend ReadOnly A As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Friend Kind As String ' column | compute | text
        Friend Index As Integer ' 0-based column number (columns only)
        Friend Function Attr(n As String, Optional dflt As String = Nothing) As String
            Dim v As String = Nothing
            Return If(A.TryGetValue(n, v), v, dflt)
        End Function
        Friend ReadOnly Property Name As String
            Get
                Return Attr("name")
            End Get
        End Property
        Friend Function Flag(n As String, Optional dflt As Boolean = False) As Boolean
            Dim v As String = Attr(n)
            If v Is Nothing Then Return dflt
            v = v.Trim().ToLower()
            Return v = "yes" OrElse v = "1" OrElse v = "true"
        End Function
        ' 0 string, 1 number, 2 datetime
        Friend ReadOnly Property Type As Integer
            Get
                Dim t As String = Attr("coltype", If(Kind = "column", "char", "number")).ToLower()
                If t.StartsWith("char") OrElse t.StartsWith("varchar") OrElse t.StartsWith("str") Then Return 0
                If t.StartsWith("date") OrElse t.StartsWith("time") Then Return 2
                Return 1
            End Get
        End Property
        Friend ReadOnly Property DbColumn As String
            Get
                Dim d As String = Attr("dbname", Name)
                Return d.Substring(d.LastIndexOf("."c) + 1)
            End Get
        End Property
    End Class

    Friend Class DwDef
        Friend Name As String, Library As String
        Friend ReadOnly Props As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Friend ReadOnly Args As New List(Of String())   ' {name, type}
        Friend ReadOnly Cols As New List(Of DwObj)
        Friend ReadOnly Objs As New Dictionary(Of String, DwObj)(StringComparer.OrdinalIgnoreCase)
        Friend ReadOnly Groups As New List(Of DwObj)
        Friend Sql As String = ""

        Friend Function Col(name As String) As DwObj
            Dim o As DwObj = Nothing
            If name IsNot Nothing AndAlso Objs.TryGetValue(name.Trim(), o) AndAlso o.Kind = "column" Then Return o
            Return Nothing
        End Function
        Friend Function Prop(n As String, Optional dflt As String = "") As String
            Dim v As String = Nothing
            Return If(Props.TryGetValue(n, v), v, dflt)
        End Function

        Friend Shared Function Find(library As String, name As String) As String
            Dim root As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "dw")
            Dim libs As New List(Of String)
            For Each l As String In If(library, "").Split(";"c)
                l = l.Trim()
                If l.ToLower().EndsWith(".pbl") Then l = l.Substring(0, l.Length - 4)
                If l <> "" Then libs.Add(IO.Path.Combine(root, l))
            Next
            If libs.Count = 0 AndAlso IO.Directory.Exists(root) Then libs.AddRange(IO.Directory.GetDirectories(root))
            For Each d As String In libs
                Dim f As String = IO.Path.Combine(d, name & ".xml")
                If IO.File.Exists(f) Then Return f
            Next
            Return Nothing
        End Function

        Friend Shared Function Load(library As String, name As String) As DwDef
            Dim f As String = Find(library, name)
            If f Is Nothing Then Throw New IO.FileNotFoundException("DataWindow object " & name & " not found in " & library)
            Dim x As New XmlDocument
            x.Load(f)
            Dim d As New DwDef With {.Name = name, .Library = library}
            Dim r As XmlElement = x.DocumentElement
            For Each a As XmlAttribute In r.Attributes
                d.Props("DataWindow." & a.Name) = a.Value
            Next
            For Each e As XmlElement In r.SelectNodes("*")
                Select Case e.Name
                    Case "arg" : d.Args.Add({e.GetAttribute("name"), e.GetAttribute("type")})
                    Case "sql" : d.Sql = e.InnerText.Trim()
                    Case "prop" : d.Props(e.GetAttribute("name")) = e.GetAttribute("value")
                    Case "column", "compute", "text", "group", "button"
                        Dim o As New DwObj With {.Kind = e.Name}
                        For Each a As XmlAttribute In e.Attributes
                            o.A(a.Name) = a.Value
                        Next
                        If e.Name = "group" Then
                            d.Groups.Add(o)
                        Else
                            If e.Name = "column" Then o.Index = d.Cols.Count : d.Cols.Add(o)
                            d.Objs(o.Name) = o
                        End If
                End Select
            Next
            Return d
        End Function
    End Class
End Namespace
