Imports System.Web
Imports System.Web.Security
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports Verint.VideoSolutions.Business.Common
Imports Verint.VideoSolutions.DataAccessLayer
Imports Verint.VideoSolutions.Localization
Imports System.Web.UI.HtmlControls
Imports Verint.VideoSolutions.Business.Client

Partial Public Class ContentsLayout_Subjects
    Inherits System.Web.UI.UserControl

End Class
