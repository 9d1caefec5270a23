-- westmedicine/AreaQ.db: the body parts and their signs (MenuItem: a part's signs carry its Id
-- as part_id) and the drugs for the allergy search (Medicine, read as Id, Name).
CREATE TABLE MenuItem (Id INTEGER PRIMARY KEY, Name TEXT(50), part_id INTEGER DEFAULT -1, self INTEGER DEFAULT 0, system INTEGER DEFAULT 0);
INSERT INTO MenuItem VALUES
 (1, '头部', -1, 0, 0), (2, '胸部', -1, 0, 0), (3, '腹部', -1, 0, 0),
 (11, '头痛', 1, 1, 0), (12, '头晕', 1, 1, 0), (21, '胸痛', 2, 1, 0), (22, '咳嗽', 2, 1, 0),
 (23, '呼吸困难', 2, 1, 0), (31, '腹痛', 3, 1, 0), (32, '腹泻', 3, 1, 0);
CREATE TABLE Medicine (Id INTEGER PRIMARY KEY, Name TEXT(50));
INSERT INTO Medicine VALUES (1, '青霉素'), (2, '阿莫西林'), (3, '头孢氨苄'), (4, '阿司匹林'), (5, '布洛芬'), (6, '磺胺甲噁唑');
