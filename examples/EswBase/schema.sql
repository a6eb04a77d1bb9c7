-- Database of the example service (SQLite), created at start when the file does not exist.
-- Items belong to companies; IsDeleted marks soft-deleted rows.
CREATE TABLE Items (
    Id INTEGER PRIMARY KEY,
    CompanyId INTEGER NOT NULL,
    IsDeleted INTEGER NOT NULL DEFAULT 0,
    Name TEXT NOT NULL,
    Price REAL NOT NULL
);

INSERT INTO Items (Id, CompanyId, IsDeleted, Name, Price) VALUES
    (1, 1, 0, 'Desk', 120.5),
    (2, 1, 1, 'Old chair', 10),
    (3, 2, 0, 'Lamp', 30);
