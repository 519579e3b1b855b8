Option Explicit On 

Imports com.sap.bi.et.common.trans

Namespace trans

    Public Class BExTransportEntry
        Inherits System.Windows.Forms.UserControl

#Region "Member Variables"

        Private mPackageInfo As BExObjectPackageInfo

#End Region

        Public Sub New()
            InitializeComponent()
        End Sub

#Region "Addditional functions"

        Public Property PackageInfo() As BExObjectPackageInfo
            Get
                Return mPackageInfo
            End Get
            Set(ByVal Value As BExObjectPackageInfo)
                ' mPackageInfo must be set first, because assigning txtPackage.Text and
                ' txtRequest.Text raises TextChanged, which writes into mPackageInfo.
                mPackageInfo = Value
                txtPackage.Text = Value.PackageName
                txtRequest.Text = Value.Request
            End Set
        End Property

        ''' <summary>
        ''' The request and the package are written back as they are typed.
        ''' </summary>
        Private Sub txtRequest_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRequest.TextChanged
            mPackageInfo.Request = txtRequest.Text
        End Sub

        Private Sub txtPackage_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPackage.TextChanged
            mPackageInfo.PackageName = txtPackage.Text
        End Sub

#End Region

    End Class

End Namespace
