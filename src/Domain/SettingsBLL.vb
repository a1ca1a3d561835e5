Namespace Cylaza.Mediware.CAS.Domain
    ''' <summary>Settings of the hospital: its document store and the e-claim post office.</summary>
    Public Class SettingsBLL

        Public Function GetHospitalSettings() As HospitalSettingsDto
            Dim objSettings As New HospitalSettingsDto()
            Using objDb As New ClassDbFunctions()
                Dim dtHospital As DataTable = objDb.GetDataTable(
                    "SELECT hoc_ftp_imagepath, hoc_ftp_username, hoc_ftp_password, hoc_web_imagepath FROM hospital ORDER BY ho_code LIMIT 1")
                If dtHospital.Rows.Count > 0 Then
                    objSettings.FtpImagePath = dtHospital.Rows(0)("hoc_ftp_imagepath").ToString()
                    objSettings.FtpUserName = dtHospital.Rows(0)("hoc_ftp_username").ToString()
                    objSettings.FtpPassword = dtHospital.Rows(0)("hoc_ftp_password").ToString()
                    objSettings.WebImagePath = dtHospital.Rows(0)("hoc_web_imagepath").ToString()
                End If
            End Using
            Return objSettings
        End Function

        ''' <summary>One row per setting: PARAMID (DHALINK, DHALOGINNAME, SENDERID, EAUTHLINK, ...) and PARAMVALUE.</summary>
        Public Function GetEClaimSettings() As DataTable
            Using objDb As New ClassDbFunctions()
                Return objDb.GetDataTable("SELECT paramid AS ""PARAMID"", paramvalue AS ""PARAMVALUE"" FROM eclaim_settings ORDER BY paramid")
            End Using
        End Function
    End Class

    ''' <summary>Menu rights of the signed-in user.</summary>
    Public Class MenuBLL
        ''' <summary>CMENU_UNIQUEID of each right the user holds in the hospital for the module and menu type.</summary>
        Public Function GetUserMenuData(ByVal strHoCode As String, ByVal strUserCode As String, ByVal strUserName As String,
                                        ByVal strModule As String, ByVal strMenuType As String, ByVal strParent As String) As DataTable
            Using objDb As New ClassDbFunctions()
                Return objDb.GetDataTable(
                    "SELECT cmenu_uniqueid AS ""CMENU_UNIQUEID"" FROM user_menu WHERE ho_code = @ho AND us_code = @user AND module = @module AND menu_type = @type",
                    ClassDbFunctions.Param("ho", strHoCode), ClassDbFunctions.Param("user", strUserCode), ClassDbFunctions.Param("module", strModule), ClassDbFunctions.Param("type", strMenuType))
            End Using
        End Function
    End Class

    ''' <summary>Categories (folders) of patients' physical files.</summary>
    Public Class PhyFileBLL
        ''' <summary>slno and Name of the categories with the active flag strActive under the parent category.</summary>
        Public Function GetPhyFileCategory(ByVal strActive As String, ByVal strPtNo As String, ByVal intParent As Integer,
                                           ByVal blnFolders As Boolean, ByVal blnFiles As Boolean, ByVal strSearch As String) As DataTable
            Using objDb As New ClassDbFunctions()
                Return objDb.GetDataTable(
                    "SELECT slno AS ""slno"", name AS ""Name"" FROM phy_file_category WHERE active = @active AND parent_slno = @parent ORDER BY slno",
                    ClassDbFunctions.Param("active", strActive), ClassDbFunctions.Param("parent", intParent))
            End Using
        End Function
    End Class
End Namespace
