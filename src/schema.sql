CREATE TABLE ProductLevel (ProductLevelID INT PRIMARY KEY, ProductLevelName VARCHAR(100));
CREATE TABLE ProgramProperty (ProgramPropertyID INT PRIMARY KEY, PropertyValue INT);
CREATE TABLE SessionEndDayDetail (ProductLevelID INT, SessionDate DATE, IsEndDay INT);
CREATE TABLE Materials (MaterialID INT PRIMARY KEY, MaterialName VARCHAR(100), MaterialDeptName VARCHAR(100));
CREATE TABLE Document (DocumentID INT AUTO_INCREMENT PRIMARY KEY, DocumentTypeID INT, DocumentStatus INT, ProductLevelID INT, InventoryID INT, DocumentDate DATE, StaffID INT);
CREATE TABLE DocumentDetail (DocumentID INT, MaterialID INT, Amount DECIMAL(18,4));
