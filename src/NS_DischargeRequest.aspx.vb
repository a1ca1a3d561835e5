' Declares the server controls of an ASP.NET page and a few page-level fields, with an empty
' constructor. The controls include generic HTML containers, two FileUpload/Button pairs that each
' sit with an image and a label, HTML selects, two checkboxes, a text area and text inputs. The
' DataTable and GenFunction fields are created with each page instance, so a fresh set exists for
' every request.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Web
Imports System.Xml.Serialization
Imports System.Web.UI.WebControls.ListItem
Imports System.Web.UI
Imports WebChart
Imports Infragistics.WebUI.UltraWebChart
Imports System.Web.Configuration
Imports System.Web.UI.WebControls

Partial Public Class NS_DischargeRequest
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Protected WithEvents fields let the page bind events through Handles clauses; ASP.NET fills
    ''' each field only when a control in the markup has the same ID, otherwise the field stays
    ''' Nothing.
    ''' </summary>
    Protected WithEvents ScriptManager1 As Global.System.Web.UI.ScriptManager
    Protected WithEvents UpdateProgess1 As Global.System.Web.UI.UpdateProgress
    Protected WithEvents divLbl_pId As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents divLbl_PatientName As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents divLbl_DocName As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents divLbl_priority As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents divLbl_InsComp As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents divLbl_TpaName As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents divLbl_PolicyName As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents divLbl_PolicyType As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents divLbl_PolicyNo As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents divLbl_ReqFrom As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents attach As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents divLbl_reqDate As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents divLbl_Scheme As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    ''' <summary>
    ''' The first upload set is a FileUpload, its Button, an HtmlImage and a Label, and the second
    ''' set repeats that pattern, so changes to one set can be matched in the other.
    ''' </summary>
    Protected WithEvents txt_RepFileUpload As Global.System.Web.UI.WebControls.FileUpload
    Protected WithEvents btn_RepFileUpload As Global.System.Web.UI.WebControls.Button
    Protected WithEvents ImgClaim As Global.System.Web.UI.HtmlControls.HtmlImage
    Protected WithEvents lbltypeNames As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txt_fileupload As Global.System.Web.UI.WebControls.FileUpload
    Protected WithEvents btn_upload As Global.System.Web.UI.WebControls.Button
    Protected WithEvents ImageFile As Global.System.Web.UI.HtmlControls.HtmlImage
    Protected WithEvents lblFileNames2 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents op_Status As Global.System.Web.UI.HtmlControls.HtmlSelect
    Protected WithEvents div1 As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents div2 As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents qryAskTo As Global.System.Web.UI.HtmlControls.HtmlSelect
    Protected WithEvents divqryAskTo As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents checkboxSendSMS As Global.System.Web.UI.WebControls.CheckBox
    Protected WithEvents checkboxSendMail As Global.System.Web.UI.WebControls.CheckBox
    Protected WithEvents txtQuery As Global.System.Web.UI.HtmlControls.HtmlTextArea
    Protected WithEvents toMailId As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents ccMailIds As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents subMail As Global.System.Web.UI.HtmlControls.HtmlInputText

#Region "Initialisation"
    ''' <summary>
    ''' Created for each page instance, so any rows put here are gone on the next postback unless
    ''' saved somewhere that lasts across requests.
    ''' </summary>
    Dim _Dt As New DataTable
    Dim _dtGrid As New DataTable
    Dim _genFun As New GenFunction
    Dim incclose As String
    ''' <summary>
    ''' Public rather than Dim, so code outside this class can read or set it; it starts as Nothing.
    ''' </summary>
    Public sAllowedTypes As String
    ''' <summary>
    ''' Reset to False for every request because the page object is built anew each time.
    ''' </summary>
    Dim fl As Boolean = False

#End Region

    ''' <summary>
    ''' The body is empty, but field initializers such as the New DataTable ones still run when an
    ''' instance is built.
    ''' </summary>
    Public Sub New()
    End Sub

End Class
