-- Stand-in procedure (BCSqlServer): the kinds of addressee the journals' filters offer (ucMainJournalFilter,
-- ucAccountTurnOverFilter, ucBROperLedgerFilter read FOID, Name): the kinds a BR line can name. @Mode: the callers' 'NONE'.
-- params: @Mode
exec DO0201600_GetEnabledAddressee
