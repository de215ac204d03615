' Tab page with tooltip text, a key and a thumbnail image.
Imports System

Public Interface IBCTabPage

  Property BCToolTipText As String
  Property Key As String
  Property Thumbnail As System.Drawing.Image

End Interface
