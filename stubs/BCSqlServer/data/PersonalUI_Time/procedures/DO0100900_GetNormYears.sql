-- Stand-in procedure (BCSqlServer): the years already stored under a variant, newest first.
-- params: @ParentID
SELECT [NormYear] FROM [PersonalWorkTimeNorms] WHERE [GroupFlag] = 0 AND [ParentID] = @ParentID ORDER BY [NormYear] DESC;
