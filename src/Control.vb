' A COM-visible user control shows the feature count and volume of the part document currently
' being edited in Inventor. Setting InventorApplication subscribes to application events and picks
' the starting document. Edit-object changes then switch or clear the tracked part, and document
' changes refresh it. Every path ends in UpdateDocumentInfo, which reads from m_currentDoc alone.
' A settings class at the end exposes one shared, synchronized default instance.
Imports Inventor

<ComClass("1659EA76-4EC7-4ec4-941F-F476169D74A6")> _
Partial Public Class Control

    Private m_ClickCount As Integer = 0
    Private m_inventorApp As Inventor.Application

    Private WithEvents appEvents As Inventor.ApplicationEvents

    ''' <summary>
    ''' Holds the tracked part, or Nothing when the active edit document is missing or is not a
    ''' part. The labels are gray in that case and black otherwise.
    ''' </summary>
    Private m_currentDoc As Inventor.PartDocument

    Private Sub Control_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Public Property InventorApplication() As Inventor.Application

        Get
            Return m_inventorApp
        End Get

        Set(ByVal value As Inventor.Application)
            m_inventorApp = value
            ' Assigning the WithEvents field wires up the Handles methods below, so no event
            ' arrives before this setter runs. The value must not be Nothing, or this line throws.
            appEvents = m_inventorApp.ApplicationEvents

            ' AndAlso stops the DocumentType read when there is no active edit document.
            If m_inventorApp.ActiveEditDocument IsNot Nothing AndAlso m_inventorApp.ActiveEditDocument.DocumentType = DocumentTypeEnum.kPartDocumentObject Then
                m_currentDoc = CType(m_inventorApp.ActiveEditDocument, PartDocument)
                Me.UpdateDocumentInfo()
            Else
                m_currentDoc = Nothing
                Me.UpdateDocumentInfo()
            End If

        End Set

    End Property

    Private Sub UpdateDocumentInfo()
        If m_currentDoc Is Nothing Then
            lblFeatureCount.Text = "Features: "
            lblVolume.Text = "Volume: "
            lblFeatureCount.ForeColor = Color.Gray
            lblVolume.ForeColor = Color.Gray

        Else
            lblFeatureCount.ForeColor = Color.Black
            lblVolume.ForeColor = Color.Black
            lblFeatureCount.Text = "Features: " & m_currentDoc.ComponentDefinition.Features.Count
            ' If the length unit string were "mm", the volume is formatted with the unit "mm^3".
            Dim unitString As String = m_currentDoc.UnitsOfMeasure.GetStringFromType(m_currentDoc.UnitsOfMeasure.LengthUnits)
            lblVolume.Text = "Volume: " & m_currentDoc.UnitsOfMeasure.GetStringFromValue(m_currentDoc.ComponentDefinition.MassProperties.Volume, unitString & "^3")

        End If
    End Sub

    Private Sub appEvents_OnDocumentChange(ByVal DocumentObject As Inventor._Document, ByVal BeforeOrAfter As Inventor.EventTimingEnum, ByVal ReasonsForChange As Inventor.CommandTypesEnum, ByVal Context As Inventor.NameValueMap, ByRef HandlingCode As Inventor.HandlingCodeEnum) Handles appEvents.OnDocumentChange
        ' With no part tracked, the labels are already gray and blank, so nothing needs
        ' refreshing.
        If Not m_currentDoc Is Nothing Then
            UpdateDocumentInfo()
        End If

    End Sub

    Private Sub appEvents_OnNewEditObject(ByVal EditObject As Object, ByVal BeforeOrAfter As Inventor.EventTimingEnum, ByVal Context As Inventor.NameValueMap, ByRef HandlingCode As Inventor.HandlingCodeEnum) Handles appEvents.OnNewEditObject

        If m_inventorApp.ActiveEditDocument IsNot Nothing AndAlso m_inventorApp.ActiveEditDocument.DocumentType = DocumentTypeEnum.kPartDocumentObject Then
            ' This reference comparison skips a refresh when editing moves to another object
            ' inside the same part.
            If m_inventorApp.ActiveEditDocument IsNot m_currentDoc Then
                m_currentDoc = CType(m_inventorApp.ActiveEditDocument, PartDocument)
                UpdateDocumentInfo()

            End If


        Else
            m_currentDoc = Nothing
            UpdateDocumentInfo()
        End If
    End Sub

End Class

Namespace My

    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "9.0.0.0"),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        ''' <summary>
        ''' Synchronized wraps the settings object so calls from more than one thread can share it.
        ''' </summary>
        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()),MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property
    End Class
End Namespace
