-- What a new company needs to start (loaded by database/create.sh after schema.sql): the company,
-- the twelve periods of the current year, the administrator, the menus and the administrator's
-- menu rights.
--
-- Seeded login: user admin, password 888888 (level 4, the administrator).

INSERT INTO zt (qiyeming, qiyongriqi, bianhaoweishu, nianfenweishu, kemuweishu)
    VALUES ('演示公司', date_trunc('year', localtimestamp), 4, true, '433222222');

INSERT INTO ztsx (shuxing, zhi) VALUES
    ('企业名称', '演示公司'),
    ('地址', ''),
    ('电话', ''),
    ('联系人', '');

-- Periods yyyyMM of this year: first and last day of each month, nothing closed.
INSERT INTO fkzq (ny, ksrq, zzrq, kcjz, gzjz, jizhang, jiezhang)
    SELECT to_char(m, 'YYYYMM'), m, m + interval '1 month' - interval '1 day', false, false, false, false
      FROM generate_series(date_trunc('year', localtimestamp), date_trunc('year', localtimestamp) + interval '11 months',
                           interval '1 month') AS m;

INSERT INTO yonghu (yonghuname, yonghumima, yonghujibie) VALUES ('admin', pwdencrypt('888888'), 4);
-- YongHuID 5 is kept for the special user (Login, 特殊用户设置); other users are numbered after it.
SELECT setval(pg_get_serial_sequence('yonghu', 'yonghuid'), 5);

-- The menus of the main window: top menus (ismain) and their items, by the names of the main
-- window's menu items; '分割线' is a separator.
INSERT INTO cd (cdname, caption, jibie, sy, ismain, main) VALUES
('系统设置', '系统设置', 0, 100, true, ''),
('重新登录', '重新登录', 0, 101, false, '系统设置'),
('分割线', '-', 0, 102, false, '系统设置'),
('凭证类型设置', '凭证类型设置', 0, 103, false, '系统设置'),
('常用摘要定义', '常用摘要定义', 0, 104, false, '系统设置'),
('打造主界面', '打造主界面', 0, 105, false, '系统设置'),
('显示功能树', '显示功能树', 0, 106, false, '系统设置'),
('系统基础配置', '系统基础配置', 0, 107, false, '系统设置'),
('分割线', '-', 0, 108, false, '系统设置'),
('退出系统', '退出系统', 0, 109, false, '系统设置'),
('功能管理', '功能管理', 0, 200, true, ''),
('功能树管理', '功能树管理', 0, 201, false, '功能管理'),
('分割线', '-', 0, 202, false, '功能管理'),
('新建功能', '新建功能', 0, 203, false, '功能管理'),
('修改功能', '修改功能', 0, 204, false, '功能管理'),
('分割线', '-', 0, 205, false, '功能管理'),
('导入功能', '导入功能', 0, 206, false, '功能管理'),
('导出功能', '导出功能', 0, 207, false, '功能管理'),
('分割线', '-', 0, 208, false, '功能管理'),
('功能设计帮助', '功能设计帮助', 0, 209, false, '功能管理'),
('证帐输出', '报表输出', 0, 300, true, ''),
('总帐', '总帐', 0, 301, false, '证帐输出'),
('库存帐', '库存帐', 0, 302, false, '证帐输出'),
('往来帐', '往来帐', 0, 303, false, '证帐输出'),
('工资帐', '工资帐', 0, 304, false, '证帐输出'),
('委外帐', '委外帐', 0, 305, false, '证帐输出'),
('综合查询', '综合查询', 0, 306, false, '证帐输出'),
('期末处理', '期末处理', 0, 400, true, ''),
('库存结账', '库存结账', 0, 401, false, '期末处理'),
('工资结账', '工资结账', 0, 402, false, '期末处理'),
('期末审核', '期末审核', 0, 403, false, '期末处理'),
('分割线', '-', 0, 404, false, '期末处理'),
('凭证处理', '凭证处理', 0, 405, false, '期末处理'),
('单证审核', '凭证审核', 0, 406, false, '期末处理'),
('期间记账', '期间记账', 0, 407, false, '期末处理'),
('帐库对账', '帐库对账', 0, 408, false, '期末处理'),
('生成转账凭证', '生成转账凭证', 0, 409, false, '期末处理'),
('期末结帐', '期末结帐', 0, 410, false, '期末处理'),
('年度处理', '年度处理', 0, 500, true, ''),
('帐套打印', '帐套打印', 0, 501, false, '年度处理'),
('高级功能', '高级功能', 0, 600, true, ''),
('科目代码设置', '科目代码设置', 0, 601, false, '高级功能'),
('初始余额装入', '初始余额装入', 0, 602, false, '高级功能'),
('功能树', '功能树管理', 0, 603, false, '高级功能'),
('报表树管理', '报表树管理', 0, 604, false, '高级功能'),
('企业资料设置', '企业资料设置', 0, 605, false, '高级功能'),
('分割线', '-', 0, 606, false, '高级功能'),
('仓库定义', '仓库定义', 0, 607, false, '高级功能'),
('用户管理', '用户管理', 0, 608, false, '高级功能'),
('特殊用户设置', '特殊用户设置', 0, 609, false, '高级功能'),
('分割线', '-', 0, 610, false, '高级功能'),
('导入', '导入功能', 0, 611, false, '高级功能'),
('分割线', '-', 0, 612, false, '高级功能'),
('备份数据', '备份数据', 0, 613, false, '高级功能'),
('恢复数据', '恢复数据', 0, 614, false, '高级功能'),
('定制开发', '定制开发', 0, 700, true, ''),
('四工序机工工资', '四工序机工工资', 0, 701, false, '定制开发'),
('三工序机工工资', '三工序机工工资', 0, 702, false, '定制开发'),
('条形码保存', '条形码保存', 0, 703, false, '定制开发'),
('帮助', '帮助', 0, 800, true, ''),
('简介', '简介', 0, 801, false, '帮助'),
('使用流程', '使用流程', 0, 802, false, '帮助'),
('功能设计', '功能设计', 0, 803, false, '帮助'),
('分割线', '-', 0, 804, false, '帮助'),
('注册', '注册', 0, 805, false, '帮助'),
('关于', '关于', 0, 806, false, '帮助'),
('管理员工具', '管理员工具', 4, 900, true, ''),
('其他功能', '其他功能', 4, 901, false, '管理员工具'),
('系统管理', '系统管理', 4, 902, false, '管理员工具'),
('SQL语句工具', 'SQL语句工具', 4, 903, false, '管理员工具');

-- The administrator may use every menu.
INSERT INTO yonghucdqx (yonghuid, cdquanxian)
    SELECT DISTINCT y.yonghuid, c.cdname FROM yonghu y, cd c WHERE y.yonghuname = 'admin';

INSERT INTO cangkuinfo (name, shuoming) VALUES ('主仓库', '');

-- The roots of the function tree and of the report tree (node Name "1"): new functions and saved
-- reports are put under ID 1.
INSERT INTO gongnengshu (id, nian, context, parentid, "index", isgongneng)
    VALUES (1, extract(year FROM localtimestamp), '功能树', 0, 0, false);
INSERT INTO zdybb (id, context, parentid, "index", isbaobiao) VALUES (1, '报表树', 0, 0, false);
SELECT setval(pg_get_serial_sequence('gongnengshu', 'id'), (SELECT max(id) FROM gongnengshu));
SELECT setval(pg_get_serial_sequence('zdybb', 'id'), (SELECT max(id) FROM zdybb));
