create table 管理员 (用户名 text, 密码 text);
