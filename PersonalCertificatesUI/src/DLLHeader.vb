' Registers the certificates module with the BCHeader base class: one layout, the catalogues shown
' under it, the links from object codes to UI class names in this assembly, and their icons. All
' of this happens in Inicialize, which must create the layout first because each catalogue is
' added through the layout object it returns. One code, conObj_PersonalCertificate, keys the main
' catalogue, its object, its UI class and its icon, so these stay linked only while they use that
' same constant.
Option Explicit On

Imports System.Resources.ResourceManager
Imports BCSystem2007
Imports DalriVan


Public Class DLLHeader
  Inherits BCHeader

  Public Sub New()
    MyBase.New()

  End Sub

  Public Overrides Sub Inicialize()
    ' Only a 32-pixel image is given for the layout key, which matches the first two AddLayout
    ' arguments below.
    MyBase.AddBCObjectIcon("L0601000",
      My.Resources.ico_certificate_32)

    '  ################################################
    '  ############## P  A  S  A  V  O ################ 
    '  ################################################
    Dim l As BCLayoutDescription = MyBase.AddLayout("L0601000", "L0601000", My.Resources.conOBJ_PersonalCertificates, Catalogue.conSEC_ID_CPersonalCertificate)
    ' SUB Personal
    Dim c As BCCatalogueDescription = l.AddCatalogue(Catalogue.conObj_PersonalCertificate, Catalogue.conObj_PersonalCertificate, My.Resources.conOBJ_Personal, Catalogue.conSEC_ID_CertificateManagement, Nothing)
    c.AddObject(Catalogue.conObj_PersonalCertificate)
    ' Clears only the local reference; the next AddCatalogue call reassigns c.
    c = Nothing

    'The link to object-user interface program/
    MyBase.AddBCObject("PersonalCertificatesUI", Catalogue.conObj_PersonalCertificate, My.Resources.conOBJ_Personal, "PersonalCertificateUIO")
    MyBase.AddBCObjectIcon(Catalogue.conObj_PersonalCertificate, My.Resources.pawn16, My.Resources.pawn32)
    MyBase.AddBCObjectIcon(Catalogue.conIco_UserRelieved, My.Resources.pawnGray16, My.Resources.pawnGray32)

    'SUB REFERENCE
    c = l.AddCatalogue(Catalogue.conObj_PersonalSReference, "Reference", My.Resources.conOBJ_Reference, Catalogue.conSEC_ID_PersonalSReference, Nothing)
    c.AddObject(Catalogue.conObj_Reference)
    c = Nothing

    'BC Reports
    c = l.AddCatalogue(Catalogue.conObj_BCReports, Catalogue.conObj_BCReports, "Ataskaitos", Catalogue.conSEC_ID_BCReportlLock & Catalogue.conObj_PersonalCertificate, Catalogue.conObj_PersonalCertificate)
    ' The lock id for the catalogue created just above joins two constants, so "CBCReportLock" &
    ' "O0601000" becomes "CBCReportLockO0601000".
    c.AddObject(Catalogue.conObj_BCReports)
    c = Nothing

    'The link to object-user interface program/
    MyBase.AddBCObject("PersonalCertificatesUI", Catalogue.conObj_PersonalSReference, My.Resources.conOBJ_Reference, "PersonalSReferenceUIO")

    ' These four UI classes get an empty caption and no catalogue here, so this method gives them
    ' no catalogue entry and links them by object code alone.
    MyBase.AddBCObject("PersonalCertificatesUI", Catalogue.conObj_PersonalSQualificationCertificate, "", "QualificationCertificateUIO")
    MyBase.AddBCObject("PersonalCertificatesUI", Catalogue.conObj_PersonalSWorkSafetyBooks, "", "WorkSafetyBookUIO")
    MyBase.AddBCObject("PersonalCertificatesUI", Catalogue.conObj_PersonalSTrainings, "", "PersonalSTrainingUIO")
    MyBase.AddBCObject("PersonalCertificatesUI", Catalogue.conObj_PersonalSMedicalCertificates, "", "MedicalCertificateUIO")

    MyBase.AddBCObjectIcon(Catalogue.conIco_Certificate, My.Resources.ico_certificate_16, My.Resources.ico_certificate_32)
    l = Nothing
  End Sub

End Class
