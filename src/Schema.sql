CREATE TABLE Orders (
    or_pk INT NOT NULL PRIMARY KEY,
    or_cust_pk INT NOT NULL,
    or_ponumber NVARCHAR(25) NULL,
    or_Created DATETIME NULL,
    or_Version INT NULL
);

CREATE TABLE OrderItems (
    orit_pk INT NOT NULL PRIMARY KEY,
    orit_or_pk INT NOT NULL REFERENCES Orders (or_pk),
    orit_prod_pk INT NOT NULL,
    orit_Quantity FLOAT NULL,
    orit_Created DATETIME NULL,
    orit_Version INT NULL
);
