-- The program's database on PostgreSQL 15 (standing in for SQL Server): every table and column the
-- program's SQL names, typed as the code reads them (bit -> boolean, datetime -> timestamp, amounts
-- numeric(18,2), quantities and prices numeric(18,4)). Loaded by database/create.sh after
-- stubs/SqlServer/compat.sql.
--
-- Names are written in double quotes with the program's spelling. compat.sql's event trigger
-- records each spelling and folds the name to lower case as soon as the table is made, so the
-- program's unquoted names (KMDM, kmdm, KmDm) all find it and results come back spelled as here.
-- After a CREATE TABLE, write function bodies and views with unquoted names.
-- Stored procedures the program calls are PostgreSQL functions with the callers' names and
-- parameter names (without @); one that returns several result sets returns refcursors.

-- ---- the company, its periods, its users ----------------------------------------------------

CREATE TABLE "ZT" (
    "Qiyeming" varchar(255),
    "QiYongRiQi" timestamp,
    "BianHaoWeiShu" integer,
    "NianFenWeiShu" boolean,
    "KeMuWeiShu" varchar(20)
);

CREATE TABLE "ZTSX" (
    "ShuXing" varchar(255),
    "Zhi" varchar(255)
);

-- The periods. On SQL Server the primary key NY is the clustered index, so a plain select returns
-- the periods in NY order, and the closing forms read the month from the grid row's position;
-- PostgreSQL moves an updated row to the end. FKZQ is therefore a view (updatable) that keeps
-- the rows in NY order over the table FKZQ_Rows.
CREATE TABLE "FKZQ_Rows" (
    "NY" varchar(6) PRIMARY KEY,
    "KSRQ" timestamp,
    "ZZRQ" timestamp,
    "KCJZ" boolean DEFAULT false,
    "GZJZ" boolean DEFAULT false,
    "JIZHANG" boolean DEFAULT false,
    "JIEZHANG" boolean DEFAULT false
);
CREATE VIEW "FKZQ" AS SELECT * FROM fkzq_rows ORDER BY ny;

CREATE TABLE "YongHu" (
    "YongHuID" serial PRIMARY KEY,
    "YongHuName" varchar(50),
    "YongHuMiMa" text,
    "YongHuJiBie" integer DEFAULT 0
);

CREATE TABLE "YHZhuangTai" (
    "YongHuName" varchar(50),
    "YHMAC" varchar(255),
    "A_JBID" varchar(50),
    "LoginTime" timestamp
);

CREATE TABLE "systemp" (
    "sComputerName" varchar(255),
    "sPubKey" text,
    "sPraKey" text
);

-- ---- menus, rights, main window ------------------------------------------------------------

-- A top menu (isMain) or an item of one (Main = the top menu's CDName); CDName is the name of the
-- main window's menu item ('分割线' for a separator); JiBie the lowest user level that sees it.
CREATE TABLE "CD" (
    "ID" serial PRIMARY KEY,
    "CDName" varchar(100),
    "Caption" varchar(100),
    "JiBie" integer DEFAULT 0,
    "sy" integer,
    "isMain" boolean DEFAULT false,
    "Main" varchar(100)
);

CREATE TABLE "YongHuCDQX" (
    "YongHuID" integer,
    "CDQuanXian" varchar(255)
);

CREATE TABLE "YongHuQuanXian" (
    "YongHuID" integer,
    "YongHuQuanXian" integer
);

CREATE TABLE "BaoBiaoQuanXian" (
    "YongHuID" integer,
    "YongHuQuanXian" integer
);

CREATE TABLE "DTZT" (
    "UserID" integer,
    "MCHANG" integer,
    "MCLIE" integer,
    "MCZT" text,
    "GNDT" text,
    "GNZT" text,
    "BBDT" text,
    "BBZT" text,
    "MMZT" text,
    "MCDT" text
);

CREATE TABLE "MCBtn" (
    "UserID" integer,
    "BTNNAME" varchar(255),
    "BTNTEXT" varchar(255),
    "Tab" varchar(255),
    "btnSize" varchar(255),
    "btnDT" varchar(255),
    "btnZT" varchar(255),
    "btnAlign" varchar(255),
    "ICOLUMN" integer,
    "IROW" integer,
    "BtnType" varchar(50),
    "GNBBID" integer,
    "GNBBName" varchar(255)
);

-- ---- functions (功能) and their documents ---------------------------------------------------

CREATE TABLE "GongNengShu" (
    "ID" serial PRIMARY KEY,
    "Nian" integer,
    "ConText" varchar(255),
    "ParentID" integer DEFAULT 0,
    "Index" integer DEFAULT 0,
    "TiShi" varchar(1000) DEFAULT '',
    "isGongNeng" boolean DEFAULT false,
    "PZSCFS" integer DEFAULT 0,
    "DJZhangShu" integer DEFAULT 0,
    "KuCun" boolean DEFAULT false,
    "GongZi" boolean DEFAULT false,
    "PZ" boolean DEFAULT false,
    "KuCunSQL" text DEFAULT '',
    "KuCunHeJi" text DEFAULT '',
    "KuCunLK" text DEFAULT '',
    "KuCunDot" text DEFAULT '',
    "GongZiSQL" text DEFAULT '',
    "GongZiHeJi" text DEFAULT '',
    "GongZiLK" text DEFAULT '',
    "GongZiDot" text DEFAULT '',
    "PZSQL" text DEFAULT '',
    "PZHeJi" text DEFAULT '',
    "PZLK" text DEFAULT '',
    "PZDot" text DEFAULT '',
    "KuCunPath" varchar(255) DEFAULT '',
    "GongZiPath" varchar(255) DEFAULT '',
    "PZPath" varchar(255) DEFAULT '',
    "KuCunPrint" text DEFAULT '',
    "GongZiPrint" text DEFAULT '',
    "PZPrint" text DEFAULT '',
    "JFYETS" varchar(50),
    "DFYETS" varchar(50)
);

-- The fields of a function's form; the first column is the control's name.
CREATE TABLE "GongNeng" (
    "KJID" varchar(100),
    "GNSID" integer,
    "Nian" integer,
    "QiYong" boolean DEFAULT true,
    "Zhi" text DEFAULT '',
    "GeShi" varchar(50) DEFAULT '',
    "X" integer,
    "Y" integer,
    "W" integer,
    "H" integer,
    "ZhiDu" boolean DEFAULT false,
    "TabIndex" integer,
    "ZiTi" varchar(255) DEFAULT '',
    "YanSe" varchar(50) DEFAULT '',
    "BiTian" boolean DEFAULT false,
    "BangDing" text DEFAULT '',
    "SuoDing" boolean DEFAULT false
);

CREATE TABLE "zdycmd" (
    "GNSID" integer,
    "USERID" integer,
    "CMDID" integer,
    "Name" varchar(255),
    "Enable" boolean DEFAULT true,
    "RunMode" varchar(50) DEFAULT '',
    -- What the command does, run by RunCommand: a statement with $1 GNSID, $2 BIANHAO, $3 USERID,
    -- $4 sJBID.
    "CommandText" text DEFAULT ''
);

CREATE TABLE "JiBenCaoZuo" (
    "A_ID" uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    "A_GNSID" integer,
    "Nian" integer,
    "Yue" integer,
    "BianHao" varchar(50),
    "PingZhengZi" varchar(50) DEFAULT '',
    "PingZhengHao" integer,
    "RiQi" timestamp,
    "JingShouRen" varchar(50) DEFAULT '',
    "ZhaiYao" varchar(255) DEFAULT '',
    "CangKu" varchar(50) DEFAULT '',
    "JieFangZhuKemu" varchar(50) DEFAULT '',
    "JieFangKeMu" varchar(50) DEFAULT '',
    "DaiFangZhuKeMu" varchar(50) DEFAULT '',
    "DaiFangKeMu" varchar(50) DEFAULT '',
    -- The entry form's fields as typed (text, '' when empty); the ledgers hold the numbers.
    "ShuLiang" varchar(50) DEFAULT '',
    "DanWei" varchar(50) DEFAULT '',
    "DanJia" varchar(50) DEFAULT '',
    "JinE" varchar(50) DEFAULT '',
    "BeiYong1" varchar(255) DEFAULT '',
    "BeiYong2" varchar(255) DEFAULT '',
    "BeiYong3" varchar(255) DEFAULT '',
    "BeiYong4" varchar(255) DEFAULT '',
    "BeiYong5" varchar(255) DEFAULT '',
    "BeiYong6" varchar(255) DEFAULT '',
    "BeiYong7" varchar(255) DEFAULT '',
    "BeiYong8" varchar(255) DEFAULT '',
    "BeiYong9" varchar(255) DEFAULT '',
    "BeiYong10" varchar(255) DEFAULT '',
    "BeiYong11" varchar(255) DEFAULT '',
    "BeiYong12" varchar(255) DEFAULT '',
    "BeiYong13" varchar(255) DEFAULT '',
    "BeiYong14" varchar(255) DEFAULT '',
    "BeiYong15" varchar(255) DEFAULT '',
    "BeiYong16" varchar(255) DEFAULT '',
    "BeiYong17" varchar(255) DEFAULT '',
    "BeiYong18" varchar(255) DEFAULT '',
    "BeiYong19" varchar(255) DEFAULT '',
    "BeiYong20" varchar(255) DEFAULT '',
    "BeiYong21" varchar(255) DEFAULT '',
    "BeiYong22" varchar(255) DEFAULT '',
    "BeiYong23" varchar(255) DEFAULT '',
    "BeiYong24" varchar(255) DEFAULT '',
    "BeiYong25" varchar(255) DEFAULT '',
    "BeiYong26" varchar(255) DEFAULT '',
    "BeiYong27" varchar(255) DEFAULT '',
    "BeiYong28" varchar(255) DEFAULT '',
    "BeiYong29" varchar(255) DEFAULT '',
    "BeiYong30" varchar(255) DEFAULT '',
    "制单" varchar(50) DEFAULT '',
    "建立时间" timestamp,
    "建立人" varchar(50),
    "修改时间" timestamp,
    "修改人" varchar(50),
    "删除" boolean DEFAULT false,
    "删除时间" timestamp,
    "删除人" varchar(50),
    "功能名称" varchar(255),
    "审核" varchar(50) DEFAULT '',
    "记帐" varchar(50) DEFAULT '',
    "dzhtime" varchar(50) DEFAULT ''
);

CREATE TABLE "KuCun" (
    "年份" integer,
    "月份" integer,
    "行数" integer,
    "编号" varchar(50),
    "日期" timestamp,
    "摘要" varchar(255) DEFAULT '',
    "科目" varchar(50) DEFAULT '',
    "对应科目" varchar(50) DEFAULT '',
    "借方数量" numeric(18,4) DEFAULT 0,
    "借方单位" varchar(50) DEFAULT '',
    "借方单价" numeric(18,4) DEFAULT 0,
    "借方金额" numeric(18,2) DEFAULT 0,
    "贷方数量" numeric(18,4) DEFAULT 0,
    "贷方单位" varchar(50) DEFAULT '',
    "贷方单价" numeric(18,4) DEFAULT 0,
    "贷方金额" numeric(18,2) DEFAULT 0,
    "仓库" varchar(50) DEFAULT '',
    "经手人" varchar(50) DEFAULT '',
    "备用1" varchar(255) DEFAULT '',
    "备用2" varchar(255) DEFAULT '',
    "备用3" varchar(255) DEFAULT '',
    "备用4" varchar(255) DEFAULT '',
    "备用5" varchar(255) DEFAULT '',
    "备用6" varchar(255) DEFAULT '',
    "备用7" varchar(255) DEFAULT '',
    "备用8" varchar(255) DEFAULT '',
    "备用9" varchar(255) DEFAULT '',
    "备用10" varchar(255) DEFAULT '',
    "备用11" varchar(255) DEFAULT '',
    "备用12" varchar(255) DEFAULT '',
    "备用13" varchar(255) DEFAULT '',
    "备用14" varchar(255) DEFAULT '',
    "备用15" varchar(255) DEFAULT '',
    "备用16" varchar(255) DEFAULT '',
    "备用17" varchar(255) DEFAULT '',
    "备用18" varchar(255) DEFAULT '',
    "备用19" varchar(255) DEFAULT '',
    "备用20" varchar(255) DEFAULT '',
    "制单" varchar(50) DEFAULT '',
    "审核" varchar(50) DEFAULT '',
    "记帐" varchar(50) DEFAULT '',
    "显示" boolean DEFAULT true,
    "建立时间" timestamp,
    "建立人" varchar(50),
    "修改时间" timestamp,
    "修改人" varchar(50),
    "A_GNSID" integer,
    -- the A_ID of the JiBenCaoZuo entry as the program writes it: {…}
    "A_JBID" varchar(50)
);

CREATE TABLE "GongZi" (
    "年份" integer,
    "月份" integer,
    "行数" integer,
    "编号" varchar(50),
    "日期" timestamp,
    "摘要" varchar(255) DEFAULT '',
    "科目" varchar(50) DEFAULT '',
    "对应科目" varchar(50) DEFAULT '',
    "借方数量" numeric(18,4) DEFAULT 0,
    "借方单位" varchar(50) DEFAULT '',
    "借方单价" numeric(18,4) DEFAULT 0,
    "借方金额" numeric(18,2) DEFAULT 0,
    "贷方数量" numeric(18,4) DEFAULT 0,
    "贷方单位" varchar(50) DEFAULT '',
    "贷方单价" numeric(18,4) DEFAULT 0,
    "贷方金额" numeric(18,2) DEFAULT 0,
    "仓库" varchar(50) DEFAULT '',
    "经手人" varchar(50) DEFAULT '',
    "备用1" varchar(255) DEFAULT '',
    "备用2" varchar(255) DEFAULT '',
    "备用3" varchar(255) DEFAULT '',
    "备用4" varchar(255) DEFAULT '',
    "备用5" varchar(255) DEFAULT '',
    "备用6" varchar(255) DEFAULT '',
    "备用7" varchar(255) DEFAULT '',
    "备用8" varchar(255) DEFAULT '',
    "备用9" varchar(255) DEFAULT '',
    "备用10" varchar(255) DEFAULT '',
    "备用11" varchar(255) DEFAULT '',
    "备用12" varchar(255) DEFAULT '',
    "备用13" varchar(255) DEFAULT '',
    "备用14" varchar(255) DEFAULT '',
    "备用15" varchar(255) DEFAULT '',
    "备用16" varchar(255) DEFAULT '',
    "备用17" varchar(255) DEFAULT '',
    "备用18" varchar(255) DEFAULT '',
    "备用19" varchar(255) DEFAULT '',
    "备用20" varchar(255) DEFAULT '',
    "制单" varchar(50) DEFAULT '',
    "审核" varchar(50) DEFAULT '',
    "记帐" varchar(50) DEFAULT '',
    "显示" boolean DEFAULT true,
    "建立时间" timestamp,
    "建立人" varchar(50),
    "修改时间" timestamp,
    "修改人" varchar(50),
    "A_GNSID" integer,
    -- the A_ID of the JiBenCaoZuo entry as the program writes it: {…}
    "A_JBID" varchar(50)
);

CREATE TABLE "PZ" (
    "年份" integer,
    "月份" integer,
    "行数" integer,
    "凭证号" varchar(50) DEFAULT '',
    "编号" varchar(50),
    "日期" timestamp,
    "摘要" varchar(255) DEFAULT '',
    "科目" varchar(50) DEFAULT '',
    "对应科目" varchar(50) DEFAULT '',
    "借方数量" numeric(18,4) DEFAULT 0,
    "借方单位" varchar(50) DEFAULT '',
    "借方单价" numeric(18,4) DEFAULT 0,
    "借方金额" numeric(18,2) DEFAULT 0,
    "贷方数量" numeric(18,4) DEFAULT 0,
    "贷方单位" varchar(50) DEFAULT '',
    "贷方单价" numeric(18,4) DEFAULT 0,
    "贷方金额" numeric(18,2) DEFAULT 0,
    "仓库" varchar(50) DEFAULT '',
    "经手人" varchar(50) DEFAULT '',
    "备用1" varchar(255) DEFAULT '',
    "备用2" varchar(255) DEFAULT '',
    "备用3" varchar(255) DEFAULT '',
    "备用4" varchar(255) DEFAULT '',
    "备用5" varchar(255) DEFAULT '',
    "备用6" varchar(255) DEFAULT '',
    "备用7" varchar(255) DEFAULT '',
    "备用8" varchar(255) DEFAULT '',
    "备用9" varchar(255) DEFAULT '',
    "备用10" varchar(255) DEFAULT '',
    "备用11" varchar(255) DEFAULT '',
    "备用12" varchar(255) DEFAULT '',
    "备用13" varchar(255) DEFAULT '',
    "备用14" varchar(255) DEFAULT '',
    "备用15" varchar(255) DEFAULT '',
    "备用16" varchar(255) DEFAULT '',
    "备用17" varchar(255) DEFAULT '',
    "备用18" varchar(255) DEFAULT '',
    "备用19" varchar(255) DEFAULT '',
    "备用20" varchar(255) DEFAULT '',
    "制单" varchar(50) DEFAULT '',
    "审核" varchar(50) DEFAULT '',
    "记帐" varchar(50) DEFAULT '',
    "显示" boolean DEFAULT true,
    "建立时间" timestamp,
    "建立人" varchar(50),
    "修改时间" timestamp,
    "修改人" varchar(50),
    "A_GNSID" integer,
    -- the A_ID of the JiBenCaoZuo entry as the program writes it: {…}
    "A_JBID" varchar(50),
    "对账时间" varchar(50) DEFAULT ''
);

CREATE TABLE "GN_KuCun" (
    "GNSID" integer,
    "Hang" integer,
    "显示" varchar(255) DEFAULT '',
    "编号" varchar(255) DEFAULT '',
    "日期" varchar(255) DEFAULT '',
    "摘要" varchar(255) DEFAULT '',
    "科目" varchar(255) DEFAULT '',
    "对应科目" varchar(255) DEFAULT '',
    "借方数量" varchar(255) DEFAULT '',
    "借方单位" varchar(255) DEFAULT '',
    "借方单价" varchar(255) DEFAULT '',
    "借方金额" varchar(255) DEFAULT '',
    "贷方数量" varchar(255) DEFAULT '',
    "贷方单位" varchar(255) DEFAULT '',
    "贷方单价" varchar(255) DEFAULT '',
    "贷方金额" varchar(255) DEFAULT '',
    "仓库" varchar(255) DEFAULT '',
    "经手人" varchar(255) DEFAULT '',
    "备用1" varchar(255) DEFAULT '',
    "备用2" varchar(255) DEFAULT '',
    "备用3" varchar(255) DEFAULT '',
    "备用4" varchar(255) DEFAULT '',
    "备用5" varchar(255) DEFAULT '',
    "备用6" varchar(255) DEFAULT '',
    "备用7" varchar(255) DEFAULT '',
    "备用8" varchar(255) DEFAULT '',
    "备用9" varchar(255) DEFAULT '',
    "备用10" varchar(255) DEFAULT '',
    "备用11" varchar(255) DEFAULT '',
    "备用12" varchar(255) DEFAULT '',
    "备用13" varchar(255) DEFAULT '',
    "备用14" varchar(255) DEFAULT '',
    "备用15" varchar(255) DEFAULT '',
    "备用16" varchar(255) DEFAULT '',
    "备用17" varchar(255) DEFAULT '',
    "备用18" varchar(255) DEFAULT '',
    "备用19" varchar(255) DEFAULT '',
    "备用20" varchar(255) DEFAULT ''
);

CREATE TABLE "GN_GongZi" (
    "GNSID" integer,
    "Hang" integer,
    "显示" varchar(255) DEFAULT '',
    "编号" varchar(255) DEFAULT '',
    "日期" varchar(255) DEFAULT '',
    "摘要" varchar(255) DEFAULT '',
    "科目" varchar(255) DEFAULT '',
    "对应科目" varchar(255) DEFAULT '',
    "借方数量" varchar(255) DEFAULT '',
    "借方单位" varchar(255) DEFAULT '',
    "借方单价" varchar(255) DEFAULT '',
    "借方金额" varchar(255) DEFAULT '',
    "贷方数量" varchar(255) DEFAULT '',
    "贷方单位" varchar(255) DEFAULT '',
    "贷方单价" varchar(255) DEFAULT '',
    "贷方金额" varchar(255) DEFAULT '',
    "仓库" varchar(255) DEFAULT '',
    "经手人" varchar(255) DEFAULT '',
    "备用1" varchar(255) DEFAULT '',
    "备用2" varchar(255) DEFAULT '',
    "备用3" varchar(255) DEFAULT '',
    "备用4" varchar(255) DEFAULT '',
    "备用5" varchar(255) DEFAULT '',
    "备用6" varchar(255) DEFAULT '',
    "备用7" varchar(255) DEFAULT '',
    "备用8" varchar(255) DEFAULT '',
    "备用9" varchar(255) DEFAULT '',
    "备用10" varchar(255) DEFAULT '',
    "备用11" varchar(255) DEFAULT '',
    "备用12" varchar(255) DEFAULT '',
    "备用13" varchar(255) DEFAULT '',
    "备用14" varchar(255) DEFAULT '',
    "备用15" varchar(255) DEFAULT '',
    "备用16" varchar(255) DEFAULT '',
    "备用17" varchar(255) DEFAULT '',
    "备用18" varchar(255) DEFAULT '',
    "备用19" varchar(255) DEFAULT '',
    "备用20" varchar(255) DEFAULT ''
);

CREATE TABLE "GN_PZ" (
    "GNSID" integer,
    "Hang" integer,
    "显示" varchar(255) DEFAULT '',
    "编号" varchar(255) DEFAULT '',
    "日期" varchar(255) DEFAULT '',
    "摘要" varchar(255) DEFAULT '',
    "科目" varchar(255) DEFAULT '',
    "对应科目" varchar(255) DEFAULT '',
    "借方数量" varchar(255) DEFAULT '',
    "借方单位" varchar(255) DEFAULT '',
    "借方单价" varchar(255) DEFAULT '',
    "借方金额" varchar(255) DEFAULT '',
    "贷方数量" varchar(255) DEFAULT '',
    "贷方单位" varchar(255) DEFAULT '',
    "贷方单价" varchar(255) DEFAULT '',
    "贷方金额" varchar(255) DEFAULT '',
    "仓库" varchar(255) DEFAULT '',
    "经手人" varchar(255) DEFAULT '',
    "备用1" varchar(255) DEFAULT '',
    "备用2" varchar(255) DEFAULT '',
    "备用3" varchar(255) DEFAULT '',
    "备用4" varchar(255) DEFAULT '',
    "备用5" varchar(255) DEFAULT '',
    "备用6" varchar(255) DEFAULT '',
    "备用7" varchar(255) DEFAULT '',
    "备用8" varchar(255) DEFAULT '',
    "备用9" varchar(255) DEFAULT '',
    "备用10" varchar(255) DEFAULT '',
    "备用11" varchar(255) DEFAULT '',
    "备用12" varchar(255) DEFAULT '',
    "备用13" varchar(255) DEFAULT '',
    "备用14" varchar(255) DEFAULT '',
    "备用15" varchar(255) DEFAULT '',
    "备用16" varchar(255) DEFAULT '',
    "备用17" varchar(255) DEFAULT '',
    "备用18" varchar(255) DEFAULT '',
    "备用19" varchar(255) DEFAULT '',
    "备用20" varchar(255) DEFAULT ''
);

CREATE TABLE "KMYE" (
    "KMDM" varchar(50),
    "Nian" integer,
    "WBDM" varchar(50) DEFAULT '',
    "NCJFYE" numeric(18,2) DEFAULT 0,
    "NCDFYE" numeric(18,2) DEFAULT 0,
    "NCJFSL" numeric(18,4) DEFAULT 0,
    "NCDFSL" numeric(18,4) DEFAULT 0,
    "JFJE1" numeric(18,2) DEFAULT 0,
    "JFSL1" numeric(18,4) DEFAULT 0,
    "DFJE1" numeric(18,2) DEFAULT 0,
    "DFSL1" numeric(18,4) DEFAULT 0,
    "JFJE2" numeric(18,2) DEFAULT 0,
    "JFSL2" numeric(18,4) DEFAULT 0,
    "DFJE2" numeric(18,2) DEFAULT 0,
    "DFSL2" numeric(18,4) DEFAULT 0,
    "JFJE3" numeric(18,2) DEFAULT 0,
    "JFSL3" numeric(18,4) DEFAULT 0,
    "DFJE3" numeric(18,2) DEFAULT 0,
    "DFSL3" numeric(18,4) DEFAULT 0,
    "JFJE4" numeric(18,2) DEFAULT 0,
    "JFSL4" numeric(18,4) DEFAULT 0,
    "DFJE4" numeric(18,2) DEFAULT 0,
    "DFSL4" numeric(18,4) DEFAULT 0,
    "JFJE5" numeric(18,2) DEFAULT 0,
    "JFSL5" numeric(18,4) DEFAULT 0,
    "DFJE5" numeric(18,2) DEFAULT 0,
    "DFSL5" numeric(18,4) DEFAULT 0,
    "JFJE6" numeric(18,2) DEFAULT 0,
    "JFSL6" numeric(18,4) DEFAULT 0,
    "DFJE6" numeric(18,2) DEFAULT 0,
    "DFSL6" numeric(18,4) DEFAULT 0,
    "JFJE7" numeric(18,2) DEFAULT 0,
    "JFSL7" numeric(18,4) DEFAULT 0,
    "DFJE7" numeric(18,2) DEFAULT 0,
    "DFSL7" numeric(18,4) DEFAULT 0,
    "JFJE8" numeric(18,2) DEFAULT 0,
    "JFSL8" numeric(18,4) DEFAULT 0,
    "DFJE8" numeric(18,2) DEFAULT 0,
    "DFSL8" numeric(18,4) DEFAULT 0,
    "JFJE9" numeric(18,2) DEFAULT 0,
    "JFSL9" numeric(18,4) DEFAULT 0,
    "DFJE9" numeric(18,2) DEFAULT 0,
    "DFSL9" numeric(18,4) DEFAULT 0,
    "JFJE10" numeric(18,2) DEFAULT 0,
    "JFSL10" numeric(18,4) DEFAULT 0,
    "DFJE10" numeric(18,2) DEFAULT 0,
    "DFSL10" numeric(18,4) DEFAULT 0,
    "JFJE11" numeric(18,2) DEFAULT 0,
    "JFSL11" numeric(18,4) DEFAULT 0,
    "DFJE11" numeric(18,2) DEFAULT 0,
    "DFSL11" numeric(18,4) DEFAULT 0,
    "JFJE12" numeric(18,2) DEFAULT 0,
    "JFSL12" numeric(18,4) DEFAULT 0,
    "DFJE12" numeric(18,2) DEFAULT 0,
    "DFSL12" numeric(18,4) DEFAULT 0,
    "JFJE13" numeric(18,2) DEFAULT 0,
    "JFSL13" numeric(18,4) DEFAULT 0,
    "DFJE13" numeric(18,2) DEFAULT 0,
    "DFSL13" numeric(18,4) DEFAULT 0
);

CREATE TABLE "GZYE" (
    "KMDM" varchar(50),
    "Nian" integer,
    "WBDM" varchar(50) DEFAULT '',
    "NCJFYE" numeric(18,2) DEFAULT 0,
    "NCDFYE" numeric(18,2) DEFAULT 0,
    "NCJFSL" numeric(18,4) DEFAULT 0,
    "NCDFSL" numeric(18,4) DEFAULT 0,
    "JFJE1" numeric(18,2) DEFAULT 0,
    "JFSL1" numeric(18,4) DEFAULT 0,
    "DFJE1" numeric(18,2) DEFAULT 0,
    "DFSL1" numeric(18,4) DEFAULT 0,
    "JFJE2" numeric(18,2) DEFAULT 0,
    "JFSL2" numeric(18,4) DEFAULT 0,
    "DFJE2" numeric(18,2) DEFAULT 0,
    "DFSL2" numeric(18,4) DEFAULT 0,
    "JFJE3" numeric(18,2) DEFAULT 0,
    "JFSL3" numeric(18,4) DEFAULT 0,
    "DFJE3" numeric(18,2) DEFAULT 0,
    "DFSL3" numeric(18,4) DEFAULT 0,
    "JFJE4" numeric(18,2) DEFAULT 0,
    "JFSL4" numeric(18,4) DEFAULT 0,
    "DFJE4" numeric(18,2) DEFAULT 0,
    "DFSL4" numeric(18,4) DEFAULT 0,
    "JFJE5" numeric(18,2) DEFAULT 0,
    "JFSL5" numeric(18,4) DEFAULT 0,
    "DFJE5" numeric(18,2) DEFAULT 0,
    "DFSL5" numeric(18,4) DEFAULT 0,
    "JFJE6" numeric(18,2) DEFAULT 0,
    "JFSL6" numeric(18,4) DEFAULT 0,
    "DFJE6" numeric(18,2) DEFAULT 0,
    "DFSL6" numeric(18,4) DEFAULT 0,
    "JFJE7" numeric(18,2) DEFAULT 0,
    "JFSL7" numeric(18,4) DEFAULT 0,
    "DFJE7" numeric(18,2) DEFAULT 0,
    "DFSL7" numeric(18,4) DEFAULT 0,
    "JFJE8" numeric(18,2) DEFAULT 0,
    "JFSL8" numeric(18,4) DEFAULT 0,
    "DFJE8" numeric(18,2) DEFAULT 0,
    "DFSL8" numeric(18,4) DEFAULT 0,
    "JFJE9" numeric(18,2) DEFAULT 0,
    "JFSL9" numeric(18,4) DEFAULT 0,
    "DFJE9" numeric(18,2) DEFAULT 0,
    "DFSL9" numeric(18,4) DEFAULT 0,
    "JFJE10" numeric(18,2) DEFAULT 0,
    "JFSL10" numeric(18,4) DEFAULT 0,
    "DFJE10" numeric(18,2) DEFAULT 0,
    "DFSL10" numeric(18,4) DEFAULT 0,
    "JFJE11" numeric(18,2) DEFAULT 0,
    "JFSL11" numeric(18,4) DEFAULT 0,
    "DFJE11" numeric(18,2) DEFAULT 0,
    "DFSL11" numeric(18,4) DEFAULT 0,
    "JFJE12" numeric(18,2) DEFAULT 0,
    "JFSL12" numeric(18,4) DEFAULT 0,
    "DFJE12" numeric(18,2) DEFAULT 0,
    "DFSL12" numeric(18,4) DEFAULT 0,
    "JFJE13" numeric(18,2) DEFAULT 0,
    "JFSL13" numeric(18,4) DEFAULT 0,
    "DFJE13" numeric(18,2) DEFAULT 0,
    "DFSL13" numeric(18,4) DEFAULT 0
);

CREATE TABLE "WWYE" (
    "KMDM" varchar(50),
    "Nian" integer,
    "WBDM" varchar(50) DEFAULT '',
    "NCJFYE" numeric(18,2) DEFAULT 0,
    "NCDFYE" numeric(18,2) DEFAULT 0,
    "NCJFSL" numeric(18,4) DEFAULT 0,
    "NCDFSL" numeric(18,4) DEFAULT 0,
    "JFJE1" numeric(18,2) DEFAULT 0,
    "JFSL1" numeric(18,4) DEFAULT 0,
    "DFJE1" numeric(18,2) DEFAULT 0,
    "DFSL1" numeric(18,4) DEFAULT 0,
    "JFJE2" numeric(18,2) DEFAULT 0,
    "JFSL2" numeric(18,4) DEFAULT 0,
    "DFJE2" numeric(18,2) DEFAULT 0,
    "DFSL2" numeric(18,4) DEFAULT 0,
    "JFJE3" numeric(18,2) DEFAULT 0,
    "JFSL3" numeric(18,4) DEFAULT 0,
    "DFJE3" numeric(18,2) DEFAULT 0,
    "DFSL3" numeric(18,4) DEFAULT 0,
    "JFJE4" numeric(18,2) DEFAULT 0,
    "JFSL4" numeric(18,4) DEFAULT 0,
    "DFJE4" numeric(18,2) DEFAULT 0,
    "DFSL4" numeric(18,4) DEFAULT 0,
    "JFJE5" numeric(18,2) DEFAULT 0,
    "JFSL5" numeric(18,4) DEFAULT 0,
    "DFJE5" numeric(18,2) DEFAULT 0,
    "DFSL5" numeric(18,4) DEFAULT 0,
    "JFJE6" numeric(18,2) DEFAULT 0,
    "JFSL6" numeric(18,4) DEFAULT 0,
    "DFJE6" numeric(18,2) DEFAULT 0,
    "DFSL6" numeric(18,4) DEFAULT 0,
    "JFJE7" numeric(18,2) DEFAULT 0,
    "JFSL7" numeric(18,4) DEFAULT 0,
    "DFJE7" numeric(18,2) DEFAULT 0,
    "DFSL7" numeric(18,4) DEFAULT 0,
    "JFJE8" numeric(18,2) DEFAULT 0,
    "JFSL8" numeric(18,4) DEFAULT 0,
    "DFJE8" numeric(18,2) DEFAULT 0,
    "DFSL8" numeric(18,4) DEFAULT 0,
    "JFJE9" numeric(18,2) DEFAULT 0,
    "JFSL9" numeric(18,4) DEFAULT 0,
    "DFJE9" numeric(18,2) DEFAULT 0,
    "DFSL9" numeric(18,4) DEFAULT 0,
    "JFJE10" numeric(18,2) DEFAULT 0,
    "JFSL10" numeric(18,4) DEFAULT 0,
    "DFJE10" numeric(18,2) DEFAULT 0,
    "DFSL10" numeric(18,4) DEFAULT 0,
    "JFJE11" numeric(18,2) DEFAULT 0,
    "JFSL11" numeric(18,4) DEFAULT 0,
    "DFJE11" numeric(18,2) DEFAULT 0,
    "DFSL11" numeric(18,4) DEFAULT 0,
    "JFJE12" numeric(18,2) DEFAULT 0,
    "JFSL12" numeric(18,4) DEFAULT 0,
    "DFJE12" numeric(18,2) DEFAULT 0,
    "DFSL12" numeric(18,4) DEFAULT 0,
    "JFJE13" numeric(18,2) DEFAULT 0,
    "JFSL13" numeric(18,4) DEFAULT 0,
    "DFJE13" numeric(18,2) DEFAULT 0,
    "DFSL13" numeric(18,4) DEFAULT 0
);

CREATE TABLE "KCYE" (
    "KMDM" varchar(50),
    "Nian" integer,
    "CangKuID" integer,
    "WBDM" varchar(50) DEFAULT '',
    "NCJFYE" numeric(18,2) DEFAULT 0,
    "NCDFYE" numeric(18,2) DEFAULT 0,
    "NCJFSL" numeric(18,4) DEFAULT 0,
    "NCDFSL" numeric(18,4) DEFAULT 0,
    "JFJE1" numeric(18,2) DEFAULT 0,
    "JFSL1" numeric(18,4) DEFAULT 0,
    "DFJE1" numeric(18,2) DEFAULT 0,
    "DFSL1" numeric(18,4) DEFAULT 0,
    "JFJE2" numeric(18,2) DEFAULT 0,
    "JFSL2" numeric(18,4) DEFAULT 0,
    "DFJE2" numeric(18,2) DEFAULT 0,
    "DFSL2" numeric(18,4) DEFAULT 0,
    "JFJE3" numeric(18,2) DEFAULT 0,
    "JFSL3" numeric(18,4) DEFAULT 0,
    "DFJE3" numeric(18,2) DEFAULT 0,
    "DFSL3" numeric(18,4) DEFAULT 0,
    "JFJE4" numeric(18,2) DEFAULT 0,
    "JFSL4" numeric(18,4) DEFAULT 0,
    "DFJE4" numeric(18,2) DEFAULT 0,
    "DFSL4" numeric(18,4) DEFAULT 0,
    "JFJE5" numeric(18,2) DEFAULT 0,
    "JFSL5" numeric(18,4) DEFAULT 0,
    "DFJE5" numeric(18,2) DEFAULT 0,
    "DFSL5" numeric(18,4) DEFAULT 0,
    "JFJE6" numeric(18,2) DEFAULT 0,
    "JFSL6" numeric(18,4) DEFAULT 0,
    "DFJE6" numeric(18,2) DEFAULT 0,
    "DFSL6" numeric(18,4) DEFAULT 0,
    "JFJE7" numeric(18,2) DEFAULT 0,
    "JFSL7" numeric(18,4) DEFAULT 0,
    "DFJE7" numeric(18,2) DEFAULT 0,
    "DFSL7" numeric(18,4) DEFAULT 0,
    "JFJE8" numeric(18,2) DEFAULT 0,
    "JFSL8" numeric(18,4) DEFAULT 0,
    "DFJE8" numeric(18,2) DEFAULT 0,
    "DFSL8" numeric(18,4) DEFAULT 0,
    "JFJE9" numeric(18,2) DEFAULT 0,
    "JFSL9" numeric(18,4) DEFAULT 0,
    "DFJE9" numeric(18,2) DEFAULT 0,
    "DFSL9" numeric(18,4) DEFAULT 0,
    "JFJE10" numeric(18,2) DEFAULT 0,
    "JFSL10" numeric(18,4) DEFAULT 0,
    "DFJE10" numeric(18,2) DEFAULT 0,
    "DFSL10" numeric(18,4) DEFAULT 0,
    "JFJE11" numeric(18,2) DEFAULT 0,
    "JFSL11" numeric(18,4) DEFAULT 0,
    "DFJE11" numeric(18,2) DEFAULT 0,
    "DFSL11" numeric(18,4) DEFAULT 0,
    "JFJE12" numeric(18,2) DEFAULT 0,
    "JFSL12" numeric(18,4) DEFAULT 0,
    "DFJE12" numeric(18,2) DEFAULT 0,
    "DFSL12" numeric(18,4) DEFAULT 0,
    "JFJE13" numeric(18,2) DEFAULT 0,
    "JFSL13" numeric(18,4) DEFAULT 0,
    "DFJE13" numeric(18,2) DEFAULT 0,
    "DFSL13" numeric(18,4) DEFAULT 0
);

CREATE TABLE "WeiWaiYE" (
    "KMDM" varchar(50),
    "Nian" integer,
    "CangKuID" integer,
    "WWKHDM" varchar(50),
    "WBDM" varchar(50) DEFAULT '',
    "NCJFYE" numeric(18,2) DEFAULT 0,
    "NCDFYE" numeric(18,2) DEFAULT 0,
    "NCJFSL" numeric(18,4) DEFAULT 0,
    "NCDFSL" numeric(18,4) DEFAULT 0,
    "JFJE1" numeric(18,2) DEFAULT 0,
    "JFSL1" numeric(18,4) DEFAULT 0,
    "DFJE1" numeric(18,2) DEFAULT 0,
    "DFSL1" numeric(18,4) DEFAULT 0,
    "JFJE2" numeric(18,2) DEFAULT 0,
    "JFSL2" numeric(18,4) DEFAULT 0,
    "DFJE2" numeric(18,2) DEFAULT 0,
    "DFSL2" numeric(18,4) DEFAULT 0,
    "JFJE3" numeric(18,2) DEFAULT 0,
    "JFSL3" numeric(18,4) DEFAULT 0,
    "DFJE3" numeric(18,2) DEFAULT 0,
    "DFSL3" numeric(18,4) DEFAULT 0,
    "JFJE4" numeric(18,2) DEFAULT 0,
    "JFSL4" numeric(18,4) DEFAULT 0,
    "DFJE4" numeric(18,2) DEFAULT 0,
    "DFSL4" numeric(18,4) DEFAULT 0,
    "JFJE5" numeric(18,2) DEFAULT 0,
    "JFSL5" numeric(18,4) DEFAULT 0,
    "DFJE5" numeric(18,2) DEFAULT 0,
    "DFSL5" numeric(18,4) DEFAULT 0,
    "JFJE6" numeric(18,2) DEFAULT 0,
    "JFSL6" numeric(18,4) DEFAULT 0,
    "DFJE6" numeric(18,2) DEFAULT 0,
    "DFSL6" numeric(18,4) DEFAULT 0,
    "JFJE7" numeric(18,2) DEFAULT 0,
    "JFSL7" numeric(18,4) DEFAULT 0,
    "DFJE7" numeric(18,2) DEFAULT 0,
    "DFSL7" numeric(18,4) DEFAULT 0,
    "JFJE8" numeric(18,2) DEFAULT 0,
    "JFSL8" numeric(18,4) DEFAULT 0,
    "DFJE8" numeric(18,2) DEFAULT 0,
    "DFSL8" numeric(18,4) DEFAULT 0,
    "JFJE9" numeric(18,2) DEFAULT 0,
    "JFSL9" numeric(18,4) DEFAULT 0,
    "DFJE9" numeric(18,2) DEFAULT 0,
    "DFSL9" numeric(18,4) DEFAULT 0,
    "JFJE10" numeric(18,2) DEFAULT 0,
    "JFSL10" numeric(18,4) DEFAULT 0,
    "DFJE10" numeric(18,2) DEFAULT 0,
    "DFSL10" numeric(18,4) DEFAULT 0,
    "JFJE11" numeric(18,2) DEFAULT 0,
    "JFSL11" numeric(18,4) DEFAULT 0,
    "DFJE11" numeric(18,2) DEFAULT 0,
    "DFSL11" numeric(18,4) DEFAULT 0,
    "JFJE12" numeric(18,2) DEFAULT 0,
    "JFSL12" numeric(18,4) DEFAULT 0,
    "DFJE12" numeric(18,2) DEFAULT 0,
    "DFSL12" numeric(18,4) DEFAULT 0,
    "JFJE13" numeric(18,2) DEFAULT 0,
    "JFSL13" numeric(18,4) DEFAULT 0,
    "DFJE13" numeric(18,2) DEFAULT 0,
    "DFSL13" numeric(18,4) DEFAULT 0
);


-- ---- accounts, warehouses, reports -----------------------------------------------------------

CREATE TABLE "KMDM" (
    "KMDM" varchar(50),
    "Nian" integer,
    "ZJF" varchar(50) DEFAULT '',
    "KMMC" varchar(255),
    "KMQM" varchar(255),
    "KMLB" integer,
    "YEFX" varchar(10) DEFAULT '',
    "ZYLX" varchar(50) DEFAULT '',
    "ZYGS" integer,
    "SLDW" varchar(50) DEFAULT '',
    "WBDW" varchar(50) DEFAULT '',
    "KMJB" integer,
    "SFMJ" boolean DEFAULT true,
    "FJDM" varchar(50) DEFAULT '',
    "SFTH" boolean DEFAULT false,
    "SFXJ" boolean DEFAULT false,
    "SFYH" boolean DEFAULT false,
    "SFJY" boolean DEFAULT false,
    "SFXJDJW" boolean DEFAULT false,
    "HSLBKC" boolean DEFAULT false,
    "HSLBGZ" boolean DEFAULT false,
    "HSLBWL" boolean DEFAULT false,
    "HSLBWW" boolean DEFAULT false,
    "SFZF" boolean DEFAULT false,
    "HangYe" varchar(255) DEFAULT ''
);

CREATE TABLE "KMFZSX" (
    "科目代码" varchar(50),
    "Nian" integer,
    "辅助属性名称" varchar(255),
    "辅助属性值" varchar(255)
);

CREATE TABLE "CangKuInfo" (
    "ID" serial PRIMARY KEY,
    "Name" varchar(255),
    "ShuoMing" varchar(255) DEFAULT ''
);

CREATE TABLE "ProductPic" (
    "KMDM" varchar(50),
    "ZT1" varchar(255),
    "ZT2" varchar(255),
    "ZT3" varchar(255),
    "ZT4" varchar(255),
    "ZT5" varchar(255)
);

CREATE TABLE "WLKHDZH" (
    "WLKHDM" varchar(50),
    "DZHDATE" timestamp,
    "YEFX" varchar(10),
    "YEJINE" numeric(18,2),
    "SHUOMING" varchar(255),
    "JZYWBH" varchar(50),
    "JZWLBH" varchar(50),
    "DZHTIME" varchar(50),
    "备用" varchar(255)
);

-- Custom reports (报表树).
CREATE TABLE "ZDYBB" (
    "ID" serial PRIMARY KEY,
    "ConText" varchar(255),
    "ParentID" integer DEFAULT 0,
    "Index" integer DEFAULT 0,
    "TiShi" varchar(1000) DEFAULT '',
    "isBaoBiao" boolean DEFAULT false,
    "isMingXi" boolean DEFAULT false,
    "Biao" varchar(255) DEFAULT '',
    "Lie" text DEFAULT '',
    "MRTiaoJian" text DEFAULT '',
    "LieSetup" text DEFAULT '',
    "YHKJTJ" text DEFAULT '',
    "GeShiFile" varchar(255) DEFAULT '',
    "HideLie" text DEFAULT ''
);

CREATE TABLE "zdyyunbb" (
    "ID" serial PRIMARY KEY,
    "ConText" varchar(255),
    "TiShi" varchar(1000) DEFAULT ''
);

-- ---- views the reports read ------------------------------------------------------------------

-- The stock, wage and voucher lines with the names of their accounts and of their function.
CREATE VIEW "库存表" AS
    SELECT t.*, t.科目 AS "科目DM", m.kmqm AS "科目全名", d.kmqm AS "对应科目全名", g.context AS "功能名称"
      FROM kucun t
      LEFT JOIN kmdm m ON m.kmdm = t.科目 AND m.nian = t.年份
      LEFT JOIN kmdm d ON d.kmdm = t.对应科目 AND d.nian = t.年份
      LEFT JOIN gongnengshu g ON g.id = t.a_gnsid;

CREATE VIEW "工资表" AS
    SELECT t.*, t.科目 AS "科目DM", m.kmqm AS "科目全名", d.kmqm AS "对应科目全名", g.context AS "功能名称"
      FROM gongzi t
      LEFT JOIN kmdm m ON m.kmdm = t.科目 AND m.nian = t.年份
      LEFT JOIN kmdm d ON d.kmdm = t.对应科目 AND d.nian = t.年份
      LEFT JOIN gongnengshu g ON g.id = t.a_gnsid;

CREATE VIEW "凭证表" AS
    SELECT t.*, t.科目 AS "科目DM", m.kmqm AS "科目全名", d.kmqm AS "对应科目全名", g.context AS "功能名称"
      FROM pz t
      LEFT JOIN kmdm m ON m.kmdm = t.科目 AND m.nian = t.年份
      LEFT JOIN kmdm d ON d.kmdm = t.对应科目 AND d.nian = t.年份
      LEFT JOIN gongnengshu g ON g.id = t.a_gnsid;

-- Opening stock balances by account, year and warehouse.
CREATE VIEW "库存余额表" AS
    SELECT kmdm AS "科目代码", nian AS "年份", cangkuid AS "仓库编号",
           ncjfsl AS "年初借方数量", ncdfsl AS "年初贷方数量", ncjfye AS "年初借方余额", ncdfye AS "年初贷方余额"
      FROM kcye;

-- ---- stored procedures of the stock and outsourcing ledgers ------------------------------------

-- 库存余额表 (ELNOTIX.KCYE): the leaf stock accounts (KMDM.HSLBKC, SFMJ) of the range in year iNian,
-- for month iYue: the opening (KCYE's year opening plus the movements before the month), the month's
-- receipts and issues, the balance, and the year's receipts and issues so far. sCangku and sCangkuID
-- are the caller's warehouse conditions, written on 库存表.仓库 and on KCYE.CangKuID.
CREATE OR REPLACE FUNCTION KCYEB(iNian integer, iYue integer, sMinKM text, sMaxKM text, sCangku text, sCangkuID text)
RETURNS TABLE (科目代码 text, 科目名称 text, "isMJKM" text, 单位 text,
  期初数量 numeric, 期初金额 numeric, 入库数量 numeric, 入库金额 numeric, 出库数量 numeric, 出库金额 numeric,
  结余数量 numeric, 结余金额 numeric, 累计入库数量 numeric, 累计入库金额 numeric, 累计出库数量 numeric, 累计出库金额 numeric)
LANGUAGE plpgsql AS $f$
BEGIN
  RETURN QUERY EXECUTE format($q$
    SELECT k.kmdm::text, k.kmmc::text, 'true'::text, k.sldw::text,
      y.sl + m.qsl, y.je + m.qje, m.rsl, m.rje, m.csl, m.cje,
      y.sl + m.qsl + m.rsl - m.csl, y.je + m.qje + m.rje - m.cje, m.lrsl, m.lrje, m.lcsl, m.lcje
    FROM kmdm k,
      LATERAL (SELECT coalesce(sum(ncjfsl - ncdfsl), 0) AS sl, coalesce(sum(ncjfye - ncdfye), 0) AS je
               FROM kcye WHERE kcye.kmdm = k.kmdm AND kcye.nian = $1 %s) y,
      LATERAL (SELECT
          coalesce(sum(CASE WHEN 月份 < $2 THEN 借方数量 - 贷方数量 END), 0) AS qsl,
          coalesce(sum(CASE WHEN 月份 < $2 THEN 借方金额 - 贷方金额 END), 0) AS qje,
          coalesce(sum(CASE WHEN 月份 = $2 THEN 借方数量 END), 0) AS rsl,
          coalesce(sum(CASE WHEN 月份 = $2 THEN 借方金额 END), 0) AS rje,
          coalesce(sum(CASE WHEN 月份 = $2 THEN 贷方数量 END), 0) AS csl,
          coalesce(sum(CASE WHEN 月份 = $2 THEN 贷方金额 END), 0) AS cje,
          coalesce(sum(借方数量), 0) AS lrsl, coalesce(sum(借方金额), 0) AS lrje,
          coalesce(sum(贷方数量), 0) AS lcsl, coalesce(sum(贷方金额), 0) AS lcje
        FROM 库存表 WHERE 科目DM = k.kmdm AND 年份 = $1 AND 月份 <= $2 %s) m
    WHERE k.nian = $1 AND k.hslbkc = 'true' AND k.sfmj = 'true'
      AND k.kmdm >= $3 AND (k.kmdm <= $4 OR k.kmdm LIKE $4 || '%%')
    ORDER BY k.kmdm$q$, sCangkuID, sCangku)
  USING iNian, iYue, sMinKM, sMaxKM;
END
$f$;

-- The same for the parent accounts of the range (isMJKM 'false'): the sums of their leaf accounts.
CREATE OR REPLACE FUNCTION KCYEB_FMJ(iNian integer, iYue integer, sMinKM text, sMaxKM text, sCangku text, sCangkuID text)
RETURNS TABLE (科目代码 text, 科目名称 text, "isMJKM" text, 单位 text,
  期初数量 numeric, 期初金额 numeric, 入库数量 numeric, 入库金额 numeric, 出库数量 numeric, 出库金额 numeric,
  结余数量 numeric, 结余金额 numeric, 累计入库数量 numeric, 累计入库金额 numeric, 累计出库数量 numeric, 累计出库金额 numeric)
LANGUAGE sql AS $f$
  SELECT p.kmdm::text, p.kmmc::text, 'false', p.sldw::text,
    sum(l.期初数量), sum(l.期初金额), sum(l.入库数量), sum(l.入库金额), sum(l.出库数量), sum(l.出库金额),
    sum(l.结余数量), sum(l.结余金额), sum(l.累计入库数量), sum(l.累计入库金额), sum(l.累计出库数量), sum(l.累计出库金额)
  FROM kmdm p JOIN KCYEB($1, $2, $3, $4, $5, $6) l ON l.科目代码 LIKE p.kmdm || '%'
  WHERE p.nian = $1 AND p.hslbkc = 'true' AND p.sfmj = 'false'
    AND p.kmdm >= $3 AND (p.kmdm <= $4 OR p.kmdm LIKE $4 || '%')
  GROUP BY p.kmdm, p.kmmc, p.sldw
  ORDER BY p.kmdm
$f$;

-- 外存型号余额 (FKWWYEB.WWXHYE): the leaf stock accounts (models) of the range held by the
-- outsourcing partners whose codes match sWWKHDM (a LIKE pattern), in year iNian and month iYue:
-- WeiWaiYE's year opening plus the partners' GongZi movements on the model (对应科目) before the
-- month, the month's and the year's movements, and the closing balance; a balance stands on the
-- debit side when positive and on the credit side when negative.
CREATE OR REPLACE FUNCTION WWXHYEB(iNian integer, iYue integer, sMinKM text, sMaxKM text, sWWKHDM text)
RETURNS TABLE (科目代码 text, 科目名称 text,
  借方期初数量 numeric, 借方期初余额 numeric, 贷方期初数量 numeric, 贷方期初余额 numeric,
  借方发生数量 numeric, 借方发生金额 numeric, 贷方发生数量 numeric, 贷方发生金额 numeric,
  借方累计数量 numeric, 借方累计金额 numeric, 贷方累计数量 numeric, 贷方累计金额 numeric,
  借方期末数量 numeric, 借方期末余额 numeric, 贷方期末数量 numeric, 贷方期末余额 numeric)
LANGUAGE sql AS $f$
  SELECT k.kmdm::text, k.kmmc::text,
    greatest(y.sl + g.qsl, 0), greatest(y.je + g.qje, 0), greatest(-y.sl - g.qsl, 0), greatest(-y.je - g.qje, 0),
    g.jsl, g.jje, g.dsl, g.dje, g.ljsl, g.ljje, g.ldsl, g.ldje,
    greatest(y.sl + g.qsl + g.jsl - g.dsl, 0), greatest(y.je + g.qje + g.jje - g.dje, 0),
    greatest(g.dsl - g.jsl - y.sl - g.qsl, 0), greatest(g.dje - g.jje - y.je - g.qje, 0)
  FROM kmdm k,
    LATERAL (SELECT coalesce(sum(ncjfsl - ncdfsl), 0) AS sl, coalesce(sum(ncjfye - ncdfye), 0) AS je
             FROM weiwaiye w WHERE w.kmdm = k.kmdm AND w.nian = iNian AND w.wwkhdm LIKE sWWKHDM) y,
    LATERAL (SELECT
        coalesce(sum(CASE WHEN 月份 < iYue THEN 借方数量 - 贷方数量 END), 0) AS qsl,
        coalesce(sum(CASE WHEN 月份 < iYue THEN 借方金额 - 贷方金额 END), 0) AS qje,
        coalesce(sum(CASE WHEN 月份 = iYue THEN 借方数量 END), 0) AS jsl,
        coalesce(sum(CASE WHEN 月份 = iYue THEN 借方金额 END), 0) AS jje,
        coalesce(sum(CASE WHEN 月份 = iYue THEN 贷方数量 END), 0) AS dsl,
        coalesce(sum(CASE WHEN 月份 = iYue THEN 贷方金额 END), 0) AS dje,
        coalesce(sum(借方数量), 0) AS ljsl, coalesce(sum(借方金额), 0) AS ljje,
        coalesce(sum(贷方数量), 0) AS ldsl, coalesce(sum(贷方金额), 0) AS ldje
      FROM gongzi WHERE 对应科目 = k.kmdm AND 科目 LIKE sWWKHDM AND 年份 = iNian AND 月份 <= iYue) g
  WHERE k.nian = iNian AND k.hslbkc = 'true' AND k.sfmj = 'true'
    AND k.kmdm >= sMinKM AND (k.kmdm <= sMaxKM OR k.kmdm LIKE sMaxKM || '%')
  ORDER BY k.kmdm
$f$;

-- ---- stored procedure of 往来客户对账 ------------------------------------------------------------

-- 往来客户对账 (WLKHDZH.FKWLKHDZH): the partner KHDM's vouchers dated sMinDate to sMaxDate, as five
-- results: 0 销售 (its debits on documents that moved stock, 库存表), 1 收款 (its credits on the
-- others), 2 采购 (its credits on documents that moved stock), 3 付款 (its debits on the others),
-- 4 the balance: the last reconciled balance ShangCiYuE (receivable positive) plus the debits less
-- the credits.
CREATE OR REPLACE FUNCTION KHZZ_JINXIAOMINGXI(KHDM varchar, sMinDate timestamp, sMaxDate timestamp, ShangCiYuE numeric)
RETURNS SETOF refcursor LANGUAGE plpgsql AS $f$
DECLARE c0 refcursor; c1 refcursor; c2 refcursor; c3 refcursor; c4 refcursor;
BEGIN
  OPEN c0 FOR SELECT p.日期, p.编号, p.摘要, p.借方数量 AS 数量, p.借方金额 AS 金额 FROM pz p
    WHERE p.科目 = KHDM AND p.日期 >= sMinDate AND p.日期 <= sMaxDate AND p.借方金额 <> 0
      AND EXISTS (SELECT 1 FROM kucun k WHERE k.编号 = p.编号) ORDER BY p.日期, p.编号;
  RETURN NEXT c0;
  OPEN c1 FOR SELECT p.日期, p.编号, p.摘要, p.贷方金额 AS 金额 FROM pz p
    WHERE p.科目 = KHDM AND p.日期 >= sMinDate AND p.日期 <= sMaxDate AND p.贷方金额 <> 0
      AND NOT EXISTS (SELECT 1 FROM kucun k WHERE k.编号 = p.编号) ORDER BY p.日期, p.编号;
  RETURN NEXT c1;
  OPEN c2 FOR SELECT p.日期, p.编号, p.摘要, p.贷方数量 AS 数量, p.贷方金额 AS 金额 FROM pz p
    WHERE p.科目 = KHDM AND p.日期 >= sMinDate AND p.日期 <= sMaxDate AND p.贷方金额 <> 0
      AND EXISTS (SELECT 1 FROM kucun k WHERE k.编号 = p.编号) ORDER BY p.日期, p.编号;
  RETURN NEXT c2;
  OPEN c3 FOR SELECT p.日期, p.编号, p.摘要, p.借方金额 AS 金额 FROM pz p
    WHERE p.科目 = KHDM AND p.日期 >= sMinDate AND p.日期 <= sMaxDate AND p.借方金额 <> 0
      AND NOT EXISTS (SELECT 1 FROM kucun k WHERE k.编号 = p.编号) ORDER BY p.日期, p.编号;
  RETURN NEXT c3;
  OPEN c4 FOR SELECT ShangCiYuE AS 上次对账余额, coalesce(sum(p.借方金额), 0) AS 借方金额, coalesce(sum(p.贷方金额), 0) AS 贷方金额,
      ShangCiYuE + coalesce(sum(p.借方金额 - p.贷方金额), 0) AS 当前应收 FROM pz p
    WHERE p.科目 = KHDM AND p.日期 >= sMinDate AND p.日期 <= sMaxDate;
  RETURN NEXT c4;
END
$f$;

-- ---- the commands of a function (FKGN: buttons tsbCmd1-5, and the run after each save) ---------

-- RunCommand: runs command sCMDID of function GNSID for user USERID on document BIANHAO, that is the
-- statement zdycmd.CommandText of its enabled rows, with $1 GNSID, $2 BIANHAO, $3 USERID and
-- $4 sJBID (the A_ID of the entry just saved, '' when none). sCMDID 0 is the run after a save: the
-- function's commands with RunMode 'Auto'.
CREATE OR REPLACE FUNCTION RunCommand(GNSID integer, BIANHAO text, USERID integer, sJBID text, sCMDID integer)
RETURNS void LANGUAGE plpgsql AS $f$
DECLARE c record;
BEGIN
  FOR c IN SELECT z.commandtext FROM zdycmd z
    WHERE z.gnsid = RunCommand.GNSID AND z.enable AND coalesce(z.commandtext, '') <> ''
      AND CASE WHEN RunCommand.sCMDID = 0 THEN z.runmode = 'Auto'
               ELSE z.cmdid = RunCommand.sCMDID AND z.userid = RunCommand.USERID END
    ORDER BY z.cmdid
  LOOP
    EXECUTE c.commandtext USING RunCommand.GNSID, RunCommand.BIANHAO, RunCommand.USERID, RunCommand.sJBID;
  END LOOP;
END
$f$;

-- ---- 备份数据 and 恢复数据 --------------------------------------------------------------------

-- backupDatabase: writes the database (the rows of every table of the schema the connection works
-- in) to one new file in the folder sFileName on the database server, as SQL Server's BACKUP
-- DATABASE … TO DISK does: <folder>/<database>_<yyyyMMdd_HHmmss>_手工备份.bak (bShouGongBeiFen,
-- 备份数据) or …_自动备份.bak (the automatic backup); the server makes the folder when missing.
-- One line per row: the table, a tab, the row as JSON. Returns the file's name.
CREATE OR REPLACE FUNCTION backupDatabase(sFileName text, bShouGongBeiFen boolean DEFAULT true)
RETURNS text LANGUAGE plpgsql AS $f$
DECLARE
  sDir text := regexp_replace(coalesce(sFileName, ''), '[/\\]+$', '');
  sFile text;
  q text;
BEGIN
  IF sDir = '' THEN
    RAISE EXCEPTION '没有指定备份文件夹';
  END IF;
  sFile := sDir || '/' || current_database() || '_' || to_char(localtimestamp, 'YYYYMMDD_HH24MISS')
        || CASE WHEN bShouGongBeiFen THEN '_手工备份' ELSE '_自动备份' END || '.bak';
  SELECT string_agg(format('SELECT %L, to_jsonb(t) FROM %I.%I t', c.relname, n.nspname, c.relname),
                    ' UNION ALL ' ORDER BY c.relname)
    INTO q
    FROM pg_class c JOIN pg_namespace n ON n.oid = c.relnamespace
   WHERE n.nspname = current_schema() AND c.relkind = 'r' AND c.relname <> 'compat_spelling';
  EXECUTE format('COPY (%s) TO PROGRAM %L', q,
    format('mkdir -p -- ''%s'' && cat > ''%s''', replace(sDir, '''', '''\'''''), replace(sFile, '''', '''\''''')));
  RETURN sFile;
END
$f$;

-- restoreDatabase (恢复数据): brings back a file backupDatabase wrote. Every table of the schema the
-- connection works in gets exactly the rows the file holds of it (none when it holds none), in one
-- transaction; serial columns go on after the restored rows. Returns the number of rows restored.
CREATE OR REPLACE FUNCTION restoreDatabase(sFileName text)
RETURNS integer LANGUAGE plpgsql AS $f$
DECLARE
  t record;
  n integer := 0;
  k integer;
BEGIN
  CREATE TEMP TABLE restore_rows (tbl text, r jsonb) ON COMMIT DROP;
  EXECUTE format('COPY restore_rows FROM %L', sFileName);
  IF NOT EXISTS (SELECT 1 FROM restore_rows) THEN
    RAISE EXCEPTION '% 不是备份文件', sFileName;
  END IF;
  FOR t IN SELECT c.relname, n2.nspname FROM pg_class c JOIN pg_namespace n2 ON n2.oid = c.relnamespace
            WHERE n2.nspname = current_schema() AND c.relkind = 'r' AND c.relname <> 'compat_spelling'
  LOOP
    EXECUTE format('DELETE FROM %I.%I', t.nspname, t.relname);
    EXECUTE format('INSERT INTO %1$I.%2$I SELECT (jsonb_populate_record(NULL::%1$I.%2$I, r)).* FROM restore_rows WHERE tbl = %3$L',
                   t.nspname, t.relname, t.relname);
    GET DIAGNOSTICS k = ROW_COUNT;
    n := n + k;
  END LOOP;
  FOR t IN SELECT c.relname, n2.nspname, a.attname, pg_get_serial_sequence(format('%I.%I', n2.nspname, c.relname), a.attname) AS seq
             FROM pg_class c JOIN pg_namespace n2 ON n2.oid = c.relnamespace
             JOIN pg_attribute a ON a.attrelid = c.oid AND a.attnum > 0 AND NOT a.attisdropped
            WHERE n2.nspname = current_schema() AND c.relkind = 'r'
  LOOP
    CONTINUE WHEN t.seq IS NULL;
    EXECUTE format('SELECT setval(%L, coalesce((SELECT max(%I) FROM %I.%I), 0) + 1, false)', t.seq, t.attname, t.nspname, t.relname);
  END LOOP;
  RETURN n;
END
$f$;
