delete from buy where irai_id in (select id from m_irainusi where irai_name like '帳票%');
delete from m_todokesaki where todoke_name like '帳票%';
delete from m_irainusi where irai_name like '帳票%';
delete from m_syohin where hinsyu_id in (select id from m_hinsyu where hinsyu_name like '帳票%');
delete from m_hinsyu where hinsyu_name like '帳票%';
delete from m_hinmei where hinmei_name like '帳票%';
