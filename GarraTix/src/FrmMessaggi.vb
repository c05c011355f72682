' Declares the public class FrmMessaggi with an empty body.
Imports QlmLicenseLib
Imports ImgCompare2
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports System.Web.Services
Imports System.Data.SqlClient
Imports TenTec.Windows

Public Class FrmMessaggi

End Class
