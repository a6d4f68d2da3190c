' Checks one survey row's convenience-store fields for consistency with each other and reports
' each mismatch. For each mismatch it sets the shared Error_Message_Lat and then passes that
' message and the offending column name to Fill_In_List. Every field is read through NZ with a
' fallback of 0 or an empty string before it is compared. The checks split on P3_VOL: a positive
' volume with P3_OFFR_ANS equal to 1 requires the descriptive store fields, while a zero volume
' requires them to be empty. One row can raise several messages, one for each failed rule.
Imports System.Data.OleDb
Imports Syncfusion.Shared
Imports Syncfusion.Drawing
Imports Syncfusion.Windows.Forms
Imports Syncfusion.Windows.Forms.Tools
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Windows.Forms.Grid.GridDataBoundGrid.ColumnHeaderStyleInfo
Imports Catfood.Shapefile
Imports System.Array
Partial Module QCONTROL
#Region "C-store checks"
    ''' <summary>
    ''' A row with P3_VOL above 0 but P3_OFFR_ANS other than 1 matches neither block and gets no
    ''' C-store messages. And and Or do not short-circuit, so every column named in a condition is
    ''' read and must exist in the row's table.
    ''' </summary>
    Public Sub CStore_Error_Checks(dr_erroecheck As DataRow)
        If NZ(dr_erroecheck("P3_VOL"), 0) > 0 And NZ(dr_erroecheck("P3_OFFR_ANS"), 0) = 1 Then
            If NZ(dr_erroecheck("P3_BR_NAME"), "") = "" Then
                ' Error_Message_Lat is overwritten before each report, so after the sub returns it
                ' holds only the last message raised.
                Error_Message_Lat = "C-Store volume surveyed but no brand name indicated"
                Fill_In_List(Error_Message_Lat, "P3_BR_NAME")
            End If
            If NZ(dr_erroecheck("CST_STORE_TYPE"), 0) = 0 Then
                Error_Message_Lat = "C-Store volume surveyed but no store type indicated"
                Fill_In_List(Error_Message_Lat, "CST_STORE_TYPE")
            End If
            If NZ(dr_erroecheck("CST_SELLING_AREA"), 0) = 0 Then
                Error_Message_Lat = "C-Store volume surveyed but no selling space indicated"
                Fill_In_List(Error_Message_Lat, "CST_SELLING_AREA")
            End If
            If NZ(dr_erroecheck("CST_INSIDE_APPEARANCE"), 0) = 0 Then
                Error_Message_Lat = "C-Store volume surveyed but no inside appearance rating indicated"
                Fill_In_List(Error_Message_Lat, "CST_INSIDE_APPEARANCE")
            End If
            If NZ(dr_erroecheck("CST_PED_RATE"), 0) = 0 Then
                Error_Message_Lat = "C-Store volume surveyed but no pedestrian rating indicated"
                Fill_In_List(Error_Message_Lat, "CST_PED_RATE")
            End If
            ' Gondola count and gondola size must both be set or both be zero. For example, 4
            ' gondolas with size 0 flags the size, and size 6 with 0 gondolas flags the count.
            If NZ(dr_erroecheck("CST_GONDOLAS"), 0) > 0 And NZ(dr_erroecheck("CST_GONDOLAS_SIZE"), 0) = 0 Then
                Error_Message_Lat = "C-Store has gondolas but no gondolas size indicated"
                Fill_In_List(Error_Message_Lat, "CST_GONDOLAS_SIZE")
            End If
            If NZ(dr_erroecheck("CST_GONDOLAS"), 0) = 0 And NZ(dr_erroecheck("CST_GONDOLAS_SIZE"), 0) > 0 Then
                Error_Message_Lat = "C-Store has gondolas size but no gondolas indicated"
                Fill_In_List(Error_Message_Lat, "CST_GONDOLAS")
            End If
            ' STANDEALONE and pumps/fuel
            If NZ(dr_erroecheck("CST_STORE_TYPE"), 0) = 3 And (NZ(dr_erroecheck("P1_VOL"), 0) > 0 Or NZ(dr_erroecheck("GAS_ATTD_PUMPS"), 0) > 0 Or NZ(dr_erroecheck("GAS_SELF_PUMPS"), 0) > 0 Or NZ(dr_erroecheck("GAS_ATTD_NOZZLES"), 0) > 0 Or NZ(dr_erroecheck("GAS_SELF_NOZZLES"), 0) > 0 Or
                NZ(dr_erroecheck("GAS_ATTD_CANOPY_FP"), 0) > 0 Or NZ(dr_erroecheck("GAS_ATTD_NO_CANOPY_FP"), 0) > 0 Or NZ(dr_erroecheck("GAS_SELF_CANOPY_FP"), 0) > 0 Or NZ(dr_erroecheck("GAS_SELF_NO_CANOPY_FP"), 0) > 0 Or
                NZ(dr_erroecheck("GAS_ATTD_GRD1_PRICE"), 0) > 0 Or NZ(dr_erroecheck("GAS_ATTD_GRD2_PRICE"), 0) > 0 Or NZ(dr_erroecheck("GAS_ATTD_GRD3_PRICE"), 0) > 0 Or NZ(dr_erroecheck("GAS_SELF_GRD1_PRICE"), 0) > 0 Or
                NZ(dr_erroecheck("GAS_SELF_GRD2_PRICE"), 0) > 0 Or NZ(dr_erroecheck("GAS_SELF_GRD3_PRICE"), 0) > 0 Or NZ(dr_erroecheck("GAS_ATTD_OCT1_POSTED"), 0) = 1 Or NZ(dr_erroecheck("GAS_ATTD_OCT2_POSTED"), 0) = 1 Or
                NZ(dr_erroecheck("GAS_ATTD_OCT3_POSTED"), 0) = 1 Or NZ(dr_erroecheck("GAS_SELF_OCT1_POST"), 0) = 1 Or NZ(dr_erroecheck("GAS_SELF_OCT2_POST"), 0) = 1 Or NZ(dr_erroecheck("GAS_SELF_OCT3_POST"), 0) = 1 Or
                NZ(dr_erroecheck("ACCESSIBILITY_RATING"), 0) > 0 Or NZ(dr_erroecheck("GAS_CREDIT_PCT"), 0) > 0 Or NZ(dr_erroecheck("GAS_CREDIT_DAYS"), 0) > 0 Or NZ(dr_erroecheck("GAS_OCT1_SFP"), 0) > 0 Or NZ(dr_erroecheck("GAS_OCT2_SFP"), 0) > 0 Or NZ(dr_erroecheck("GAS_OCT3_SFP"), 0) > 0) Then
                ' Store type 3, which this message calls Standalone, is flagged if even one fuel
                ' volume, pump, nozzle, canopy, price, octane-posted flag equal to 1,
                ' accessibility or credit field is set. The error is always filed against
                ' CST_STORE_TYPE, not against the fuel field that triggered it.
                Error_Message_Lat = "C-Store is a Standalone but certain gasoline items are indicated"
                Fill_In_List(Error_Message_Lat, "CST_STORE_TYPE")
            End If
        End If
        If NZ(dr_erroecheck("P3_VOL"), 0) = 0 Then
            ' Closed hours are reported only when there is no brand name, no store type and hours
            ' above 0. If either a brand or a type is present, the next check handles the row
            ' instead.
            If NZ(dr_erroecheck("P3_BR_NAME"), "") = "" And NZ(dr_erroecheck("CST_STORE_TYPE"), 0) = 0 And NZ(dr_erroecheck("HOURS_CST_NOT_OFRD"), 0) > 0 Then
                Error_Message_Lat = "Hours C-store closed should be 0 since no C-store offered"
                Fill_In_List(Error_Message_Lat, "HOURS_CST_NOT_OFRD")
            End If
            ' Any single item, for example 2 seats or CST_HOT_DRINKS equal to 1, is enough to
            ' trigger this check when volume is zero. It produces one message against P3_VOL, not
            ' one message per item.
            If NZ(dr_erroecheck("P3_BR_NAME"), "") <> "" Or NZ(dr_erroecheck("CST_STORE_TYPE"), 0) > 0 Or NZ(dr_erroecheck("CST_SELLING_AREA"), 0) > 0 Or
                NZ(dr_erroecheck("CST_GONDOLAS_SIZE"), 0) > 0 Or NZ(dr_erroecheck("CST_GONDOLAS"), 0) > 0 Or NZ(dr_erroecheck("CST_COOLER_DOORS"), 0) > 0 Or NZ(dr_erroecheck("CST_HOT_DRINKS"), 0) = 1 Or
                NZ(dr_erroecheck("CST_WINE_LIQUOR"), 0) = 1 Or NZ(dr_erroecheck("CST_FF_MODULE"), 0) = 1 Or NZ(dr_erroecheck("CST_INSIDE_APPEARANCE"), 0) > 0 Or NZ(dr_erroecheck("CST_PRICE_2"), 0) > 0 Or
                NZ(dr_erroecheck("CST_SEATS"), 0) > 0 Or NZ(dr_erroecheck("CST_PED_RATE"), 0) > 0 Or NZ(dr_erroecheck("CST_PRICE_1"), 0) > 0 Or NZ(dr_erroecheck("CST_PRICE_3"), 0) > 0 Then
                Error_Message_Lat = "One or more C-Store items available but no survey volume indicated"
                Fill_In_List(Error_Message_Lat, "P3_VOL")
            End If
            ' A QSR counts as surveyed if it has either a chain name or sales. Registers or
            ' dedicated parking with neither a store type nor a QSR are reported against
            ' CST_DED_PARK_SPACES, even when only the registers triggered the check.
            If NZ(dr_erroecheck("CST_STORE_TYPE"), 0) = 0 And (NZ(dr_erroecheck("QSR_CHAIN1"), "") = "" And NZ(dr_erroecheck("QSR_SALES"), 0) = 0) And
                (NZ(dr_erroecheck("NO_OF_REGISTERS"), 0) > 0 Or NZ(dr_erroecheck("CST_DED_PARK_SPACES"), 0) > 0) Then
                Error_Message_Lat = "Outlet does not have a C-Store or QSR surveyed but there are parking spaces/registers indicated. Please check."
                Fill_In_List(Error_Message_Lat, "CST_DED_PARK_SPACES")
            End If
        End If

    End Sub
#End Region


End Module
