' Declares the friend class frmGood_Partial_Packs, which has no members.
Imports BCViews.BCSelect
Friend Class frmGood_Partial_Packs

End Class
