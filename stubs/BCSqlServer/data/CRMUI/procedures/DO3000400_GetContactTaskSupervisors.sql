-- Stand-in procedure (BCSqlServer): the users who supervise a task (ContactTaskUIO depended source).
-- params: @OIDR
SELECT sv.* FROM [CRMSupervisors] sv JOIN [CRMContactTasks] t ON t.[GUID] = sv.[CRMContactTaskGUID] WHERE t.[ID] = CAST(substr(@OIDR, 9) AS INTEGER);
