-- Schema of the SQL Server database File_Tracking, holding the tables and the view that the
-- program's queries use. Run it in an empty database named File_Tracking.

create table Filecapture (
    id int identity(1,1) primary key,
    Batchname nvarchar(100),
    Filename nvarchar(100),
    Locationname nvarchar(100),
    createdon datetime,
    createdby nvarchar(50),
    status int,
    File_startrange nvarchar(100),
    File_endrange nvarchar(100),
    Relocatedon datetime,
    relocatedby nvarchar(50),
    Relocationcomments nvarchar(500)
)
GO
create table Missing_Files (
    id int identity(1,1) primary key,
    batchname nvarchar(100),
    Filename nvarchar(100),
    Locationname nvarchar(100),
    createdon datetime,
    createdby nvarchar(50),
    flag char(1)
)
GO
create table Outward_Entry (
    id int identity(1,1) primary key,
    Batchno nvarchar(100),
    filename nvarchar(100),
    requested_by nvarchar(100),
    Auth_contact nvarchar(100),
    Reason_ nvarchar(500),
    expected_returndt nvarchar(10),
    Createdby nvarchar(50),
    Createddt datetime,
    location nvarchar(100),
    Boxlocation nvarchar(100),
    in_date datetime,
    flag char(1)
)
GO
create table FileCapture_Traffic (
    id int identity(1,1) primary key,
    Batchname nvarchar(100),
    Filename nvarchar(100),
    Locationname nvarchar(100),
    createdon datetime,
    createdby nvarchar(50),
    status int,
    filetype nvarchar(50)
)
GO
create table box_location_lookup (
    box_barcode nvarchar(100),
    location_barcode nvarchar(100)
)
GO
create table locationmaster (
    id int identity(1,1) primary key,
    locationname nvarchar(100)
)
GO
create view File_SearchView as
select id, Batchname, Filename, Locationname, status as Status, File_startrange, File_endrange
from Filecapture
GO
