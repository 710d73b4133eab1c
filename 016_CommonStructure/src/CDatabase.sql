-- Tables the program keeps in its own database files (CDatabase creates each one before its first use).

-- Access.mdb: operators
CREATE TABLE IF NOT EXISTS TUsers (Name TEXT PRIMARY KEY, Password TEXT, [Group] TEXT);

-- PCVariables.mdb: PC variables
CREATE TABLE IF NOT EXISTS TVariables (Name TEXT PRIMARY KEY, Value TEXT);

-- Connected machines, their I/O names and DMC parameters
CREATE TABLE IF NOT EXISTS TCCU (Id INTEGER PRIMARY KEY, Name TEXT, Version TEXT, Serial TEXT, Active INTEGER, Distri INTEGER, CommType INTEGER, CommParameters TEXT, Units TEXT, OffLimitsControl INTEGER, CharacterCase INTEGER, HPGL INTEGER, DMC INTEGER, AXEZ INTEGER, EV INTEGER, PasX REAL, PasY REAL, VmMax REAL, VdMax REAL, UCBar INTEGER, PCBar INTEGER, InversY INTEGER, Matrix INTEGER, CourseX REAL, CourseY REAL, AvailableFonts TEXT, AvailableLogos TEXT, AvailableStrokes TEXT);
CREATE TABLE IF NOT EXISTS TCCUIONames (Name TEXT, BoardName INTEGER, Number INTEGER, InputName TEXT, OutputName TEXT);
CREATE TABLE IF NOT EXISTS TCCUDmc (Name TEXT PRIMARY KEY, Capteur_origine INTEGER, Axe INTEGER, Pas_par_tour INTEGER, Position INTEGER, Rampe INTEGER, Sens INTEGER, typ_mark INTEGER, VDep INTEGER, VMar INTEGER);

-- Machines: version rows per control unit generation
CREATE TABLE IF NOT EXISTS TLanguages (CUGeneration INTEGER, Version REAL, MachineZone INTEGER);

-- Database and history profiles of the marking files
CREATE TABLE IF NOT EXISTS TDatabase (DatabaseProfile TEXT PRIMARY KEY, DatabaseProvider INTEGER, DatabaseSource TEXT, DatabaseTable TEXT, DatabaseMode INTEGER, DatabaseCurrentRow INTEGER, DatabaseRollBack INTEGER, DatabaseColumn TEXT, DatabaseIncludeFirstRow INTEGER, DatabaseUserID TEXT, DatabasePassword TEXT, DatabaseNumberOfMarkings TEXT, DatabaseDoubleKeyForbidden INTEGER, DatabaseStoredProcedureName TEXT, DatabaseStoredUpdateProcedureName TEXT, DatabaseSearchParameter TEXT);
CREATE TABLE IF NOT EXISTS TDatabaseKeysUsed (DatabaseProfile TEXT, DatabaseColumn TEXT, DatabaseKeyValue TEXT);
CREATE TABLE IF NOT EXISTS THisto (HistoProfile TEXT PRIMARY KEY, HistoFrequency TEXT);
