-- LabelCsvTests: three clients and two destinations named ラベル…, one purchase of 二郎 (its delete lines remove them again)
delete from buy where irai_id in (select id from m_irainusi where irai_name like 'ラベル%');
delete from m_todokesaki where todoke_name like 'ラベル%';
delete from m_irainusi where irai_name like 'ラベル%';
delete from w_customer;
insert into m_irainusi (irai_name, irai_name2, irai_kana, irai_zip, irai_add1, irai_add2, irai_tel, irai_fax, toroku_dt) values
  ('ラベル一郎', 'ラベル商店', 'ラベルイチロウ', '1000001', '東京都千代田区丸の内', '1-1', '03-7000-0001', '03-7000-0009', '2030-01-02 03:04:05'),
  ('ラベル二郎', null, 'ラベルジロウ', '5300001', '大阪府大阪市北区梅田', '2-2', '06-7000-0002', null, null),
  ('ラベル三郎', null, 'ラベルサブロウ', '4500001', '愛知県名古屋市中村区', '3-3', '052-700-0003', null, null);
insert into m_todokesaki (irai_id, todoke_name, todoke_kana, todoke_zip, todoke_add1, todoke_add2, todoke_tel)
  select id, 'ラベル届先' || v.n, 'ラベルトドケ' || v.n, v.z, v.a, v.b, v.t from m_irainusi, (values ('一郎', 'A', '0600001', '北海道札幌市中央区', '4-4', '011-700-0004'),
  ('二郎', 'B', '9000001', '沖縄県那覇市', '5-5', '098-700-0005')) v(i, n, z, a, b, t) where irai_name = 'ラベル' || v.i;
insert into buy (irai_id, entry_kbn, uketuke_dt, todoke_name) select id, '1', '2029-01-15', 'ラベル届先B' from m_irainusi where irai_name = 'ラベル二郎';
