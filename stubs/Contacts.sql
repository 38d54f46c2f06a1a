-- Contacts table of the stand-in contacts database (see RSObjectModel.vb):
-- sqlite3 contacts.db < stubs/Contacts.sql
CREATE TABLE Contacts (
    ContactId TEXT PRIMARY KEY,
    FirstName TEXT,
    LastName TEXT,
    DisplayName TEXT,
    Email TEXT,
    Company TEXT,
    JobTitle TEXT,
    Phone TEXT,
    Mobile TEXT,
    Address TEXT,
    City TEXT,
    PostCode TEXT,
    Country TEXT
);
