-- xyzl.db: disease information for the lookup (PicXymemo), read by position: name, signs, treatment.
CREATE TABLE xydetail (疾病名称 TEXT(100), 临床表现 TEXT, 治疗方案 TEXT);
INSERT INTO xydetail VALUES
 ('急性上呼吸道感染', '鼻塞、流涕、咽痛、咳嗽，可有发热、头痛、全身不适。', '休息，多饮水；对症退热、止咳；合并细菌感染时用抗生素。'),
 ('急性支气管炎', '咳嗽、咳痰，初为干咳，后有黏液痰，可伴发热、胸骨后不适。', '止咳、祛痰；发热者退热；有细菌感染证据时用抗生素。'),
 ('原发性高血压', '头晕、头痛、颈项板紧、疲劳、心悸，血压持续高于140/90mmHg。', '限盐、减重、戒烟限酒；按病情选用降压药，长期监测血压。'),
 ('2型糖尿病', '多饮、多尿、多食、体重下降，空腹血糖不低于7.0mmol/L。', '饮食控制与运动；口服降糖药，必要时胰岛素治疗。');
