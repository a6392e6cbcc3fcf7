-- ReportTests: products, clients, destinations and history rows of March 2031 (names start with 帳票; removed by the last lines' twin in the test)
insert into m_hinmei (hinmei_name) values ('帳票果物'), ('帳票野菜');
insert into m_hinsyu (hinmei_id, hinsyu_name) select id, n from m_hinmei, (values ('帳票果物', '帳票りんご', 1), ('帳票果物', '帳票みかん', 2), ('帳票野菜', '帳票たまねぎ', 3)) v(m, n, o) where hinmei_name = m order by o;
insert into m_syohin (hinmei_id, hinsyu_id, tokyu_name, keitai_name, tanka) select hinmei_id, id, t, k, p from m_hinsyu,
  (values ('帳票りんご', '秀', '5kg', 3000, 1), ('帳票りんご', '優', '10kg', 5000, 2), ('帳票みかん', '秀', '5kg', 2500, 3), ('帳票たまねぎ', '-', '10kg', 2000, 4)) v(s, t, k, p, o) where hinsyu_name = s order by o;
insert into m_irainusi (irai_name, irai_kana, irai_tel, irai_zip, irai_add1, irai_add2, tyukaisya, memo) values
  ('帳票山田太郎', 'ヤマダタロウ', '03-1111-0001', '1000001', '東京都千代田区', '1-1', '帳票仲介', 'お得意'),
  ('帳票佐藤花子', 'サトウハナコ', '06-2222-0002', '5300001', '大阪府大阪市北区', '2-2', '', ''),
  ('帳票鈴木一郎', 'スズキイチロウ', '052-333-0003', '4500001', '愛知県名古屋市', '3-3', '', '');
insert into m_todokesaki (irai_id, todoke_name, todoke_kana, todoke_tel, todoke_add1) select i.id, t, k, p, a from m_irainusi i,
  (values ('帳票山田太郎', '帳票届先一', 'トドケサキイチ', '011-000-0001', '北海道札幌市', 1), ('帳票山田太郎', '帳票届先二', 'トドケサキニ', '092-000-0002', '福岡県福岡市', 2),
          ('帳票佐藤花子', '帳票届先三', 'トドケサキサン', '098-000-0003', '沖縄県那覇市', 3)) v(n, t, k, p, a, o) where i.irai_name = n order by o;
insert into buy (irai_id, todoke_id, entry_kbn, uketuke_dt, hasou_dt, todoke_name, syohin_id1, syohin_su1, syohin_tanka1, syohin_amount1,
  syohin_id2, syohin_su2, syohin_tanka2, syohin_amount2, seikyu_flg, nyukin_flg)
select i.id, d.id, '1', u::timestamp, h::timestamp, d.todoke_name, s1.id, q1, s1.tanka, q1 * s1.tanka, s2.id, q2, s2.tanka, q2 * s2.tanka, '1', pd
from (values ('帳票届先一', '2031-03-01', '2031-03-02', '帳票りんご', '秀', 2, '帳票みかん', 1, '1', 1),
             ('帳票届先二', '2031-03-10', '2031-03-11', '帳票りんご', '優', 1, null, 0, '0', 2),
             ('帳票届先三', '2031-03-15', '2031-03-20', '帳票たまねぎ', '-', 3, null, 0, '0', 3),
             ('帳票届先三', '2031-03-25', '2031-04-02', '帳票りんご', '秀', 1, null, 0, '1', 4)) v(dn, u, h, p1, t1, q1, p2, q2, pd, o)
join m_todokesaki d on d.todoke_name = dn join m_irainusi i on i.id = d.irai_id
join m_hinsyu y1 on y1.hinsyu_name = p1 join m_syohin s1 on s1.hinsyu_id = y1.id and s1.tokyu_name = t1
left join m_hinsyu y2 on y2.hinsyu_name = p2 left join m_syohin s2 on s2.hinsyu_id = y2.id and s2.tokyu_name = '秀' order by o;
insert into buy (irai_id, entry_kbn, uketuke_dt, todoke_name) select id, '2', '2031-03-10', '値引' from m_irainusi where irai_name = '帳票山田太郎';
