-- Catalog pubs: the tables and columns the programs use.
CREATE TABLE authors (
    au_id varchar(11) NOT NULL PRIMARY KEY,
    au_lname varchar(40) NOT NULL,
    au_fname varchar(20) NOT NULL,
    phone char(12) NOT NULL,
    address varchar(40),
    city varchar(20),
    state char(2),
    zip char(5),
    contract bit NOT NULL
);
CREATE TABLE titles (
    title_id varchar(6) NOT NULL PRIMARY KEY,
    title varchar(80) NOT NULL
);
CREATE TABLE titleauthor (
    au_id varchar(11) NOT NULL REFERENCES authors (au_id),
    title_id varchar(6) NOT NULL REFERENCES titles (title_id),
    PRIMARY KEY (au_id, title_id)
);
CREATE TABLE login_details (
    login_id varchar(50) NOT NULL PRIMARY KEY,
    password varchar(50) NOT NULL
);
CREATE TABLE PerformanceMonitor (
    ProcessorTime decimal(18,0),
    MemoryUsage decimal(18,0)
);
