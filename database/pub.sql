-- Catalog pub: the registered users of 011 Validation.
CREATE TABLE [User] (
    userName varchar(50) NOT NULL PRIMARY KEY,
    userPassword varchar(50),
    userRole varchar(50),
    userAddress varchar(50),
    userEmailid varchar(50)
);
