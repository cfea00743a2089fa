-- Tables read by the DB data layer (DB.BasicData, DB.LSBAct, DB.PlanCode), in their plainest form.
-- codCodeVer is the ROC year (民國年) a code belongs to.
CREATE TABLE codTeam (teaCode VARCHAR(10) PRIMARY KEY, teaName VARCHAR(50) NOT NULL);
CREATE TABLE codAccKind (akdCode VARCHAR(10) PRIMARY KEY, akdName VARCHAR(50) NOT NULL);
CREATE TABLE codBgtSource (codCodeVer INT NOT NULL, bgsCode VARCHAR(10) NOT NULL, bgsName VARCHAR(50) NOT NULL, PRIMARY KEY (codCodeVer, bgsCode));
CREATE TABLE codDep (depCode VARCHAR(10) PRIMARY KEY, depName VARCHAR(50) NOT NULL);
CREATE TABLE codPlanCode (codCodeVer INT NOT NULL, plnDepCode VARCHAR(10) NOT NULL, plnPlanCode VARCHAR(20) NOT NULL, plnPlanName VARCHAR(100) NOT NULL, plnStopDate DATE NULL, PRIMARY KEY (codCodeVer, plnDepCode, plnPlanCode));
CREATE TABLE codOutlayCode (codCodeVer INT NOT NULL, oulDepCode VARCHAR(10) NOT NULL, oulPlanCode VARCHAR(20) NOT NULL, oulOutlayCode VARCHAR(20) NOT NULL, oulOutlayName VARCHAR(100) NOT NULL, PRIMARY KEY (codCodeVer, oulDepCode, oulPlanCode, oulOutlayCode));
CREATE TABLE codPlanCodePN (codCodeVer INT NOT NULL, plnDepCode VARCHAR(10) NOT NULL, plnPlanCode VARCHAR(20) NOT NULL, plnPlanName VARCHAR(100) NOT NULL, plnStopDate DATE NULL, PRIMARY KEY (codCodeVer, plnDepCode, plnPlanCode));
CREATE TABLE codOutlayCodePN (codCodeVer INT NOT NULL, oulDepCode VARCHAR(10) NOT NULL, oulPlanCode VARCHAR(20) NOT NULL, oulOutlayCode VARCHAR(20) NOT NULL, oulOutlayName VARCHAR(100) NOT NULL, PRIMARY KEY (codCodeVer, oulDepCode, oulPlanCode, oulOutlayCode));
