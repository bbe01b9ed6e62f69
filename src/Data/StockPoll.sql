-- The model database that MainForm and ReleaseForm read. The build turns it into Data/StockPoll.sqlite.
-- Numbers are declared DOUBLE (REAL affinity): Mono's provider reads a column declared REAL as Single.

-- Percent of the water emission that a sewage treatment plant moves into sludge; row index = Int(log Henry) + 4, column LogKow_k = log KOC k.
CREATE TABLE SPT (LogHenry DOUBLE, LogKow_0 DOUBLE, LogKow_1 DOUBLE, LogKow_2 DOUBLE, LogKow_3 DOUBLE, LogKow_4 DOUBLE, LogKow_5 DOUBLE, LogKow_6 DOUBLE, LogKow_7 DOUBLE);
INSERT INTO SPT VALUES (-4, 0.5, 1, 3, 10, 30, 60, 75, 80);
INSERT INTO SPT VALUES (-3, 0.5, 1, 3, 10, 30, 60, 75, 80);
INSERT INTO SPT VALUES (-2, 0.5, 1, 3, 10, 30, 60, 75, 80);
INSERT INTO SPT VALUES (-1, 0.5, 1, 3, 10, 30, 60, 75, 80);
INSERT INTO SPT VALUES (0, 0.5, 1, 3, 10, 30, 60, 75, 80);
INSERT INTO SPT VALUES (1, 0.5, 0.9, 2.8, 9.5, 28.5, 57, 71.2, 76);
INSERT INTO SPT VALUES (2, 0.4, 0.8, 2.5, 8.5, 25.5, 51, 63.8, 68);
INSERT INTO SPT VALUES (3, 0.3, 0.7, 2.1, 7, 21, 42, 52.5, 56);
INSERT INTO SPT VALUES (4, 0.2, 0.5, 1.5, 5, 15, 30, 37.5, 40);

CREATE TABLE Environment_Locations (Name TEXT, ColName TEXT);
INSERT INTO Environment_Locations VALUES ('EU regional', 'EU_regional');
INSERT INTO Environment_Locations VALUES ('Germany regional', 'DE_regional');

CREATE TABLE Environment (ParamName TEXT, Property TEXT, Unit TEXT, EU_regional DOUBLE, DE_regional DOUBLE);
INSERT INTO Environment VALUES ('Height', 'Height of the air compartment', 'km', 1, 1);
INSERT INTO Environment VALUES ('Area', 'Area of the region', 'km²', 40000, 357000);
INSERT INTO Environment VALUES ('WaterFraction', 'Fraction of the area covered by water', '%', 3, 2.4);
INSERT INTO Environment VALUES ('WaterDepth', 'Depth of the water', 'm', 3, 3);
INSERT INTO Environment VALUES ('SoilDepth', 'Depth of the soil', 'cm', 20, 10);
INSERT INTO Environment VALUES ('SedDepth', 'Depth of the sediment', 'cm', 3, 3);
INSERT INTO Environment VALUES ('SuspFraction', 'Suspended matter in the water volume', 'ppm', 15, 10);
INSERT INTO Environment VALUES ('BiotaFraction', 'Biota in the water volume', 'ppm', 1, 1);
INSERT INTO Environment VALUES ('SoilDensity', 'Density of soil and sediment', 'kg/L', 1.5, 1.6);
INSERT INTO Environment VALUES ('SoilOC', 'Organic carbon in soil', '%', 2, 1.5);
INSERT INTO Environment VALUES ('SedOC', 'Organic carbon in sediment', '%', 5, 4);
INSERT INTO Environment VALUES ('SuspOC', 'Organic carbon in suspended matter', '%', 10, 10);
INSERT INTO Environment VALUES ('Temperature', 'Temperature', 'K', 285, 283);
INSERT INTO Environment VALUES ('AirResidTime', 'Residence time of the air', 'd', 0.7, 1.5);
INSERT INTO Environment VALUES ('WaterResidTime', 'Residence time of the water', 'd', 40, 20);
INSERT INTO Environment VALUES ('ConnectionFraction', 'Waste water that reaches a treatment plant', '%', 80, 95);

-- -99 marks a value that the model derives: Henry from Kaw, KOC and BCF from Kow.
CREATE TABLE Substances (Name TEXT, Molar_mass DOUBLE, LogKow DOUBLE, LogKaw DOUBLE, Henry DOUBLE, KOC DOUBLE, BCF DOUBLE, DT50_air DOUBLE, DT50_water DOUBLE, DT50_soil DOUBLE, DT50_sed DOUBLE, DT50_susp DOUBLE, DT50_biota DOUBLE);
INSERT INTO Substances VALUES ('Lindane', 290.8, 3.72, -4.07, 0.2, 1100, 470, 7, 71, 229, 708, 708, 71);
INSERT INTO Substances VALUES ('Benzo[a]pyrene', 252.3, 6.04, -4.73, 0.046, 550000, 3000, 7, 71, 708, 2292, 2292, 71);
INSERT INTO Substances VALUES ('PCB-153', 360.9, 6.92, -2.1, -99, -99, -99, 30, 365, 3650, 3650, 3650, 365);

-- The substance grid's rows, in the column order of the Substances query.
CREATE TABLE Substance_Properties (Parameter TEXT, Unit TEXT, Value DOUBLE, ParamName TEXT);
INSERT INTO Substance_Properties VALUES ('Molar mass', 'g/mol', NULL, 'MolarMass');
INSERT INTO Substance_Properties VALUES ('log Kow', '-', NULL, 'LogKow');
INSERT INTO Substance_Properties VALUES ('log Kaw', '-', NULL, 'LogKaw');
INSERT INTO Substance_Properties VALUES ('Henry constant', 'Pa m³/mol', NULL, 'Henry');
INSERT INTO Substance_Properties VALUES ('KOC', 'L/kg', NULL, 'KOC');
INSERT INTO Substance_Properties VALUES ('BCF', 'L/kg', NULL, 'BCF');
INSERT INTO Substance_Properties VALUES ('DT50 air', 'd', NULL, 'DT50air');
INSERT INTO Substance_Properties VALUES ('DT50 water', 'd', NULL, 'DT50water');
INSERT INTO Substance_Properties VALUES ('DT50 soil', 'd', NULL, 'DT50soil');
INSERT INTO Substance_Properties VALUES ('DT50 sediment', 'd', NULL, 'DT50sed');
INSERT INTO Substance_Properties VALUES ('DT50 suspended matter', 'd', NULL, 'DT50susp');
INSERT INTO Substance_Properties VALUES ('DT50 biota', 'd', NULL, 'DT50biota');

-- Release history, oldest first; the last row is the version that StartForm shows.
CREATE TABLE Version (Date TEXT, Version TEXT, Note TEXT);
INSERT INTO Version VALUES ('01.10.2018', 'Version 0.9', 'Test release for the project partners.');
INSERT INTO Version VALUES ('18.02.2019', 'Version 1.0', 'First release: Level III steady state and Level IV mass balance with sewage treatment plant.');
