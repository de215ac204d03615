-- Stand-in procedure (BCSqlServer): creates a year's public holidays; the client gives Easter Sunday and the first Sundays of
-- May and June (mother's and father's days).
-- params: @Year, @Easter, @MothersDay, @FathersDay
WITH p AS (SELECT CASE WHEN instr(@Easter, '/') > 0 THEN substr(@Easter, 7, 4) || '-' || substr(@Easter, 1, 2) || '-' || substr(@Easter, 4, 2) WHEN length(@Easter) = 8 THEN substr(@Easter, 1, 4) || '-' || substr(@Easter, 5, 2) || '-' || substr(@Easter, 7, 2) ELSE replace(substr(@Easter, 1, 10), '.', '-') END AS e, CASE WHEN instr(@MothersDay, '/') > 0 THEN substr(@MothersDay, 7, 4) || '-' || substr(@MothersDay, 1, 2) || '-' || substr(@MothersDay, 4, 2) WHEN length(@MothersDay) = 8 THEN substr(@MothersDay, 1, 4) || '-' || substr(@MothersDay, 5, 2) || '-' || substr(@MothersDay, 7, 2) ELSE replace(substr(@MothersDay, 1, 10), '.', '-') END AS m, CASE WHEN instr(@FathersDay, '/') > 0 THEN substr(@FathersDay, 7, 4) || '-' || substr(@FathersDay, 1, 2) || '-' || substr(@FathersDay, 4, 2) WHEN length(@FathersDay) = 8 THEN substr(@FathersDay, 1, 4) || '-' || substr(@FathersDay, 5, 2) || '-' || substr(@FathersDay, 7, 2) ELSE replace(substr(@FathersDay, 1, 10), '.', '-') END AS f)
INSERT INTO [PersonalHolidays] ([DateD], [Name], [HolidayIndication])
SELECT d || ' 00:00:00', n, 1 FROM (
  SELECT @Year || '-01-01' AS d, 'Naujųjų metų diena' AS n UNION ALL SELECT @Year || '-02-16', 'Lietuvos valstybės atkūrimo diena'
  UNION ALL SELECT @Year || '-03-11', 'Lietuvos nepriklausomybės atkūrimo diena' UNION ALL SELECT e, 'Velykos' FROM p
  UNION ALL SELECT date(e, '+1 day'), 'Antroji Velykų diena' FROM p UNION ALL SELECT @Year || '-05-01', 'Tarptautinė darbo diena'
  UNION ALL SELECT m, 'Motinos diena' FROM p UNION ALL SELECT f, 'Tėvo diena' FROM p UNION ALL SELECT @Year || '-06-24', 'Joninės'
  UNION ALL SELECT @Year || '-07-06', 'Valstybės diena' UNION ALL SELECT @Year || '-08-15', 'Žolinė'
  UNION ALL SELECT @Year || '-11-01', 'Visų šventųjų diena' UNION ALL SELECT @Year || '-11-02', 'Mirusiųjų atminimo diena'
  UNION ALL SELECT @Year || '-12-24', 'Kūčios' UNION ALL SELECT @Year || '-12-25', 'Kalėdos'
  UNION ALL SELECT @Year || '-12-26', 'Antroji Kalėdų diena');
