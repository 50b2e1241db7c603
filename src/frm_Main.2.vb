Imports Microsoft.WindowsCE.Forms
Imports System.Data.SqlServerCe
Imports OpenNETCF.Drawing
Imports OpenNETCF.Windows.Forms
Imports Resco.Controls.AdvancedList
Imports pocketWorks.dev
Imports AdvancedList

Partial Public Class frm_Main
    Inherits System.Windows.Forms.Form

#Region "Declarations"

#Region "  Menus and Toolbars  "

#Region "    Top-Level Menus    "


#End Region

#End Region


#Region "  Panels, Buttons, Labels, etc   "

    '---------------------------------------------'
    '                MAIN MODULES                 '
    '---------------------------------------------'


#Region "   - Top Menus"

#End Region

#Region "    - Import Data Module"



#End Region

#Region "    - Your Shop Module"


#Region "      - Choices List      "


#End Region

#Region "      - Picture Module"

#End Region

#Region "      - Browse Choices   "

#End Region

#Region "      - Market Name Select"

#End Region

#Region "      - Settings    "

#End Region

#Region "      - Help Screen     "

#End Region

#Region "      - Expand It      "

#End Region

#End Region

#Region "    - Your Lists Module"

#End Region

#Region "      - List Notes      "

#End Region

#Region "      - Buy These List"

#End Region

#Region "  Reconcile Prices"

#End Region

#Region "    - Your Favorites Module"

#End Region

#End Region

#End Region



End Class
