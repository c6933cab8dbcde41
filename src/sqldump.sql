-- Tables that cqvalidate writes (ModSQL.SaveMessage) and reads (FormMain.btnStart_Click).
CREATE TABLE IF NOT EXISTS Reports (
  ReportID INT NOT NULL PRIMARY KEY,
  LclTime DATETIME,
  Reference VARCHAR(255),
  OverallGrade VARCHAR(50),
  DecodedText VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS ReportData (
  ReportID INT NOT NULL,
  ParameterName VARCHAR(50),
  Category INT,
  Sequence INT,
  ParameterValue VARCHAR(255)
);
