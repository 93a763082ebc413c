DROP TABLE IF EXISTS Customers;
DROP ROLE IF EXISTS samplebrowse;
CREATE ROLE samplebrowse LOGIN PASSWORD 'samplebrowse';
CREATE TABLE Customers (
    cust_pk serial PRIMARY KEY,
    cust_FirstName varchar(50) NOT NULL DEFAULT '',
    cust_LastName varchar(50) NOT NULL DEFAULT ''
);
ALTER TABLE Customers OWNER TO samplebrowse;
INSERT INTO Customers (cust_FirstName, cust_LastName) VALUES
    ('John', 'Smith'), ('Jane', 'Smith'), ('Waylon', 'Smithers'),
    ('Mary', 'Jones'), ('Bob', 'Brown'), ('Ana', 'Garcia');
