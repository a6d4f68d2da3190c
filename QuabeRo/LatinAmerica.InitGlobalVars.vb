' Copies one survey row (drVarScr) and one market row (drMKT) into named variables, one field per
' assignment, so that other code can use plain names instead of field lookups. Both sources must
' already hold a current row before InitGlobalVars runs, because every line indexes them directly.
' Most assignments pass the field through Nulls.NZ with 0 as the fallback. The final market block
' copies fields raw. Nothing is computed or checked here: values are only moved, and the function
' reports True once every assignment has finished.
Imports MySql.Data.MySqlClient
Imports QuabeRo.Utilitarios

Partial Public Module LatinAmerica


    ''' <summary>
    ''' The function is declared without an As clause, so it returns Object, and its only Return
    ''' yields True. The value therefore tells a caller nothing beyond the fact that no exception
    ''' was raised. A column name the row lacks, or a source holding no row, makes the indexer
    ''' throw. The exception then leaves the function partway through: variables assigned earlier
    ''' are already overwritten, and later ones keep their previous values.
    ''' </summary>
    Private Function InitGlobalVars()

        ' Each survey field passes through Nulls.NZ with 0 as its second argument. Market fields
        ' follow the same pattern up to the raw block further down.
        CST_MERCH_RATE = Nulls.NZ(drVarScr("CST_MERCH_RATE"), 0)
        ' CST_PRICE_Rate differs only in letter case from the column "CST_PRICE_RATE". Visual
        ' Basic identifiers ignore case, so this is the same variable that other code may spell
        ' CST_PRICE_RATE. The column text is a string, though, so its match against the row
        ' follows the row's lookup rules, not the compiler's.
        CST_PRICE_Rate = Nulls.NZ(drVarScr("CST_PRICE_RATE"), 0)
        PMT_EXACT_CHG_AFT_HRS = Nulls.NZ(drVarScr("PMT_EXACT_CHG_AFT_HRS"), 0)
        PMT_CRED_CARD_ACCEPTOR = Nulls.NZ(drVarScr("PMT_CRED_CARD_ACCEPTOR"), 0)
        CST_HOT_DRINKS = Nulls.NZ(drVarScr("CST_HOT_DRINKS"), 0)
        CST_WINE_LIQUOR = Nulls.NZ(drVarScr("CST_WINE_LIQUOR"), 0)

        FORECOURT_LAYOUT = Nulls.NZ(drVarScr("FORECOURT_LAYOUT"), 0)
        ' The variable name does not echo the column here: GNV_FORECOURT_LAYOUT is filled from
        ' "Disposicion_Islas_GNV". A search for the variable name will not find the column, so
        ' renaming that column means changing this string.
        GNV_FORECOURT_LAYOUT = Nulls.NZ(drVarScr("Disposicion_Islas_GNV"), 0)
        QSR_CHAIN1 = Nulls.NZ(drVarScr("QSR_CHAIN1"), 0)
        QSR_BREAKFAST_SERVED = Nulls.NZ(drVarScr("QSR_BREAKFAST_SERVED"), 0)
        QSR_LUNCH_SERVED = Nulls.NZ(drVarScr("QSR_LUNCH_SERVED"), 0)
        QSR_DINNER_SERVED = Nulls.NZ(drVarScr("QSR_DINNER_SERVED"), 0)
        SERV_TRUCK_OIL_CHG = Nulls.NZ(drVarScr("SERV_TRUCK_OIL_CHG"), 0)
        SERV_LUNCH_BAR = Nulls.NZ(drVarScr("SERV_LUNCH_BAR"), 0)
        CST_SEATS = Nulls.NZ(drVarScr("CST_SEATS"), 0)
        SERV_ATM = Nulls.NZ(drVarScr("SERV_ATM"), 0)
        SERV_CHECK_CASHING = Nulls.NZ(drVarScr("SERV_CHECK_CASHING"), 0)
        OUTL_NAME = Nulls.NZ(drVarScr("OUTL_NAME"), 0)
        CST_PED_RATE = Nulls.NZ(drVarScr("CST_PED_RATE"), 0)
        CST_DED_PARK_SPACES = Nulls.NZ(drVarScr("CST_DED_PARK_SPACES"), 0)
        QSR_INSIDE_SEATS = Nulls.NZ(drVarScr("QSR_INSIDE_SEATS"), 0)
        DSL_BSNS_CREDIT_PCT = Nulls.NZ(drVarScr("DSL_BSNS_CREDIT_PCT"), 0)
        DSL_SELF_CANOPY_SFP = Nulls.NZ(drVarScr("DSL_SELF_CANOPY_SFP"), 0)
        DSL_SELF_GRD1_PRICE = Nulls.NZ(drVarScr("DSL_SELF_GRD1_PRICE"), 0)
        DSL_SELF_GRD1_PRICE_POST = Nulls.NZ(drVarScr("DSL_SELF_GRD1_PRICE_POST"), 0)
        NORMAL_OIL_CHANGE_BAYS = Nulls.NZ(drVarScr("NORMAL_OIL_CHANGE_BAYS"), 0)
        WSH_TRUCKS = Nulls.NZ(drVarScr("WSH_TRUCKS"), 0)
        NO_OF_REGISTERS = Nulls.NZ(drVarScr("NO_OF_REGISTERS"), 0)
        DSL_SELF_NO_CANOPY_SFP = Nulls.NZ(drVarScr("DSL_SELF_NO_CANOPY_SFP"), 0)
        DSL_SELF_NOZ = Nulls.NZ(drVarScr("DSL_SELF_NOZ"), 0)
        GAS_OCT1_SFP = Nulls.NZ(drVarScr("GAS_OCT1_SFP"), 0)
        QSR_EMPANADAS = Nulls.NZ(drVarScr("QSR_EMPANADAS"), 0)
        QSR_SALES = Nulls.NZ(drVarScr("QSR_SALES"), 0)
        WSH_VOL = Nulls.NZ(drVarScr("WSH_VOL"), 0)
        OIL_CHANGE_VOL = Nulls.NZ(drVarScr("OIL_CHANGE_VOL"), 0)
        SERV_RESTAURANT = Nulls.NZ(drVarScr("SERV_RESTAURANT"), 0)
        SERV_KIOSK = Nulls.NZ(drVarScr("SERV_KIOSK"), 0)
        SERV_TIRE_REPAIR = Nulls.NZ(drVarScr("SERV_TIRE_REPAIR"), 0)
        QSR_SANDWICH = Nulls.NZ(drVarScr("QSR_SANDWICH"), 0)
        CST_COOLER_DOORS = Nulls.NZ(drVarScr("CST_COOLER_DOORS"), 0)
        CNG_ADDR1_TRAFF = Nulls.NZ(drVarScr("CNG_ADDR1_TRAFF"), 0)
        CNG_ADDR2_TRAFF = Nulls.NZ(drVarScr("CNG_ADDR2_TRAFF"), 0)
        DSL_SELF_GRD2_PRICE = Nulls.NZ(drVarScr("DSL_SELF_GRD2_PRICE"), 0)
        DSL_SELF_GRD2_PRICE_POST = Nulls.NZ(drVarScr("DSL_SELF_GRD2_PRICE_POST"), 0)
        DSL_ATTD_GRD1_PRICE = Nulls.NZ(drVarScr("DSL_ATTD_GRD1_PRICE"), 0)
        SERV_TBA = Nulls.NZ(drVarScr("SERV_TBA"), 0)
        CREDIT_CARD_BANK = Nulls.NZ(drVarScr("CREDIT_CARD_BANK"), 0)
        GAS_CREDIT_PCT = Nulls.NZ(drVarScr("GAS_CREDIT_PCT"), 0)
        GAS_CREDIT_DAYS = Nulls.NZ(drVarScr("GAS_CREDIT_DAYS"), 0)
        PMT_POST_PAY = Nulls.NZ(drVarScr("PMT_POST_PAY"), 0)
        PMT_PRE_PAY = Nulls.NZ(drVarScr("PMT_PRE_PAY"), 0)
        INTERSTATE_CONVENIENCE_RATING = Nulls.NZ(drVarScr("INTERSTATE_CONVENIENCE_RATING"), 0)
        GAS_SELF_NOZZLES = Nulls.NZ(drVarScr("GAS_SELF_NOZZLES"), 0)
        GAS_ATTD_CANOPY_FP = Nulls.NZ(drVarScr("GAS_ATTD_CANOPY_FP"), 0)
        GAS_ATTD_NO_CANOPY_FP = Nulls.NZ(drVarScr("GAS_ATTD_NO_CANOPY_FP"), 0)
        ' A few market fields are interleaved with the survey fields in this first block. They
        ' read drMKT, not drVarScr, but go through Nulls.NZ in the same way as the survey fields
        ' around them.
        MKT_CNG_HI_PCT = Nulls.NZ(drMKT("CNG_HI_PCT"), 0)
        ' Market variables carry an MKT_ prefix that their column names drop; for example,
        ' MKT_CNG_LO_PCT is read from "CNG_LO_PCT". Every MKT_ variable in the function follows
        ' this rule, and Version1 at the end does not.
        MKT_CNG_LO_PCT = Nulls.NZ(drMKT("CNG_LO_PCT"), 0)
        BYPASS_LANES = Nulls.NZ(drVarScr("BYPASS_LANES"), 0)
        LOTFRONT = Nulls.NZ(drVarScr("LOTFRONT"), 0)
        SITE_LOCATION = Nulls.NZ(drVarScr("SITE_LOCATION"), 0)
        GAS_ATTD_OCT3_POSTED = Nulls.NZ(drVarScr("GAS_ATTD_OCT3_POSTED"), 0)
        GAS_SELF_OCT1_POST = Nulls.NZ(drVarScr("GAS_SELF_OCT1_POST"), 0)
        TYPE_LOCATION = Nulls.NZ(drVarScr("TYPE_LOCATION"), 0)
        GAS_ATTD_GRD1_PRICE = Nulls.NZ(drVarScr("GAS_ATTD_GRD1_PRICE"), 0)
        GAS_ATTD_GRD2_PRICE = Nulls.NZ(drVarScr("GAS_ATTD_GRD2_PRICE"), 0)
        GAS_ATTD_GRD3_PRICE = Nulls.NZ(drVarScr("GAS_ATTD_GRD3_PRICE"), 0)
        ACCESS_TO_3RD_STREET = Nulls.NZ(drVarScr("ACCESS_TO_3RD_STREET"), 0)
        ADDRESS1_THRU_LANES = Nulls.NZ(drVarScr("ADDRESS1_THRU_LANES"), 0)
        MKT_DSL_PRICE_ATTD_GRD1_AVG = Nulls.NZ(drMKT("DSL_PRICE_ATTD_GRD1_AVG"), 0)
        WSH_FAC_TYPE = Nulls.NZ(drVarScr("WSH_FAC_TYPE"), 0)
        GAS_SELF_OCT3_POST = Nulls.NZ(drVarScr("GAS_SELF_OCT3_POST"), 0)
        HOURS_OPEN_MON_FRI = Nulls.NZ(drVarScr("HOURS_OPEN_MON_FRI"), 0)
        HOURS_OPEN_SAT = Nulls.NZ(drVarScr("HOURS_OPEN_SAT"), 0)
        HOURS_OPEN_SUN = Nulls.NZ(drVarScr("HOURS_OPEN_SUN"), 0)
        HOURS_CST_NOT_OFRD = Nulls.NZ(drVarScr("HOURS_CST_NOT_OFRD"), 0)
        NEAR_FAR_CORNER = Nulls.NZ(drVarScr("NEAR_FAR_CORNER"), 0)
        LOTDEPTH = Nulls.NZ(drVarScr("LOTDEPTH"), 0)
        VISIBILITY_RATING = Nulls.NZ(drVarScr("VISIBILITY_RATING"), 0)
        GNV_APPEARANCE = Nulls.NZ(drVarScr("GNV_APPEARANCE"), 0)
        Type_Of_Pump = Nulls.NZ(drVarScr("Type_Of_Pump"), 0)
        APPEARANCE_RATING = Nulls.NZ(drVarScr("APPEARANCE_RATING"), 0)

        ' P1_OFFR_ANS opens a numbered series that continues with P2_OFFR_ANS to P4_OFFR_ANS much
        ' further down. The four are separate assignments rather than a group, so changing how one
        ' is read does not change the others.
        P1_OFFR_ANS = Nulls.NZ(drVarScr("P1_OFFR_ANS"), 0)
        WSH_CLOTH = Nulls.NZ(drVarScr("WSH_CLOTH"), 0)
        ACCESS_2_PRIMARY_ST = Nulls.NZ(drVarScr("ACCESS_2_PRIMARY_ST"), 0)
        ' These two market averages still go through Nulls.NZ, while the fuel price averages at
        ' the end are copied raw. For example, an empty CNG_PRICE_AVG gives MKT_CNG_PRICE_AVG the
        ' fallback handling, but an empty GAS_PRICE_SELF_GRD1_AVG reaches
        ' MKT_GAS_PRICE_SELF_GRD1_AVG untouched.
        MKT_CNG_PRICE_AVG = Nulls.NZ(drMKT("CNG_PRICE_AVG"), 0)
        MKT_CST_PRICE_1_AVG = Nulls.NZ(drMKT("CST_PRICE_1_AVG"), 0)
        CNG_CANOPY_SFP = Nulls.NZ(drVarScr("CNG_CANOPY_SFP"), 0)
        CNG_NO_CANOPY_SFP = Nulls.NZ(drVarScr("CNG_NO_CANOPY_SFP"), 0)
        ADDRESS1_TRAFFIC = Nulls.NZ(drVarScr("ADDRESS1_TRAFFIC"), 0)
        ADDRESS2_TRAFFIC = Nulls.NZ(drVarScr("ADDRESS2_TRAFFIC"), 0)
        GAS_ATTD_OCT1_POSTED = Nulls.NZ(drVarScr("GAS_ATTD_OCT1_POSTED"), 0)
        GAS_ATTD_OCT2_POSTED = Nulls.NZ(drVarScr("GAS_ATTD_OCT2_POSTED"), 0)
        MKT_CST_PRICE_2_AVG = Nulls.NZ(drMKT("CST_PRICE_2_AVG"), 0)
        MKT_CST_PRICE_3_AVG = Nulls.NZ(drMKT("CST_PRICE_3_AVG"), 0)
        MKT_CST_SALES_AVG = Nulls.NZ(drMKT("CST_SALES_AVG"), 0)
        MKT_DSL_ATTD_GRD1_HI_PCT = Nulls.NZ(drMKT("DSL_ATTD_GRD1_HI_PCT"), 0)
        MKT_DSL_ATTD_GRD1_LO_PCT = Nulls.NZ(drMKT("DSL_ATTD_GRD1_LO_PCT"), 0)
        MKT_DSL_ATTD_GRD2_HI_PCT = Nulls.NZ(drMKT("DSL_ATTD_GRD2_HI_PCT"), 0)
        MKT_DSL_ATTD_GRD2_LO_PCT = Nulls.NZ(drMKT("DSL_ATTD_GRD2_LO_PCT"), 0)
        ADDRESS1_NEAR_TRAFFIC_CONTROL = Nulls.NZ(drVarScr("ADDRESS1_NEAR_TRAFFIC_CONTROL"), 0)

        DSL_ATTD_GRD1_PRICE_POST = Nulls.NZ(drVarScr("DSL_ATTD_GRD1_PRICE_POST"), 0)
        GAS_OCT2_SFP = Nulls.NZ(drVarScr("GAS_OCT2_SFP"), 0)
        GAS_OCT3_SFP = Nulls.NZ(drVarScr("GAS_OCT3_SFP"), 0)
        WSH_UNDERBODY = Nulls.NZ(drVarScr("WSH_UNDERBODY"), 0)
        SERV_AUTO_REPAIR_BAYS = Nulls.NZ(drVarScr("SERV_AUTO_REPAIR_BAYS"), 0)
        QUICK_OIL_CHANGE_BAYS = Nulls.NZ(drVarScr("QUICK_OIL_CHANGE_BAYS"), 0)
        WSH_WAX = Nulls.NZ(drVarScr("WSH_WAX"), 0)
        CST_FF_MODULE = Nulls.NZ(drVarScr("CST_FF_MODULE"), 0)
        CST_INSIDE_APPEARANCE = Nulls.NZ(drVarScr("CST_INSIDE_APPEARANCE"), 0)
        QSR_Drive_Up = Nulls.NZ(drVarScr("QSR_Drive_Up"), 0)
        WSH_BAYS = Nulls.NZ(drVarScr("WSH_BAYS"), 0)
        WSH_BY_HAND = Nulls.NZ(drVarScr("WSH_BY_HAND"), 0)
        WSH_BRUSH = Nulls.NZ(drVarScr("WSH_BRUSH"), 0)
        QSR_DONUTS = Nulls.NZ(drVarScr("QSR_DONUTS"), 0)
        QSR_OTHER = Nulls.NZ(drVarScr("QSR_OTHER"), 0)
        DSL_ATTD_GRD2_PRICE_POST = Nulls.NZ(drVarScr("DSL_ATTD_GRD2_PRICE_POST"), 0)
        DSL_ATTD_NO_CANOPY_SFP = Nulls.NZ(drVarScr("DSL_ATTD_NO_CANOPY_SFP"), 0)
        GAS_SELF_GRD2_PRICE = Nulls.NZ(drVarScr("GAS_SELF_GRD2_PRICE"), 0)
        GAS_SELF_GRD3_PRICE = Nulls.NZ(drVarScr("GAS_SELF_GRD3_PRICE"), 0)
        CST_STORE_TYPE = Nulls.NZ(drVarScr("CST_STORE_TYPE"), 0)
        DSL_ACCESS_RATE = Nulls.NZ(drVarScr("DSL_ACCESS_RATE"), 0)
        ' This is another column whose name differs from its variable: GNV_ACCESS_RATE reads
        ' "GNV_Accesibilidad", whereas DSL_ACCESS_RATE on the line above reads a column spelled
        ' like the variable.
        GNV_ACCESS_RATE = Nulls.NZ(drVarScr("GNV_Accesibilidad"), 0)
        DSL_ADR1_AADT_TRAFF = Nulls.NZ(drVarScr("DSL_ADR1_AADT_TRAFF"), 0)
        DSL_ADR2_AADT_TRAFF = Nulls.NZ(drVarScr("DSL_ADR2_AADT_TRAFF"), 0)
        CST_GONDOLAS_SIZE = Nulls.NZ(drVarScr("CST_GONDOLAS_SIZE"), 0)
        CST_GONDOLAS = Nulls.NZ(drVarScr("CST_GONDOLAS"), 0)

        P2_OFFR_ANS = Nulls.NZ(drVarScr("P2_OFFR_ANS"), 0)
        P3_OFFR_ANS = Nulls.NZ(drVarScr("P3_OFFR_ANS"), 0)
        P4_OFFR_ANS = Nulls.NZ(drVarScr("P4_OFFR_ANS"), 0)
        ADDRESS1_BARRIER = Nulls.NZ(drVarScr("ADDRESS1_BARRIER"), 0)
        ADDRESS2_BARRIER = Nulls.NZ(drVarScr("ADDRESS2_BARRIER"), 0)
        ADDRESS2_THRU_LANES = Nulls.NZ(drVarScr("ADDRESS2_THRU_LANES"), 0)
        WSH_BRUSHLESS = Nulls.NZ(drVarScr("WSH_BRUSHLESS"), 0)
        WSH_DRYER = Nulls.NZ(drVarScr("WSH_DRYER"), 0)
        ACCESSIBILITY_RATING = Nulls.NZ(drVarScr("ACCESSIBILITY_RATING"), 0)
        ' CNG_PRICE and CNG_PRICE_POST come from the survey row. The market CNG average and its
        ' high and low shares were read from drMKT, so comparing a site value with its market
        ' counterpart always draws on both sources.
        CNG_PRICE = Nulls.NZ(drVarScr("CNG_PRICE"), 0)
        CNG_PRICE_POST = Nulls.NZ(drVarScr("CNG_PRICE_POST"), 0)
        CNG_NOZ = Nulls.NZ(drVarScr("CNG_NOZ"), 0)
        CST_PRICE_1 = Nulls.NZ(drVarScr("CST_PRICE_1"), 0)
        CST_PRICE_2 = Nulls.NZ(drVarScr("CST_PRICE_2"), 0)
        CST_PRICE_3 = Nulls.NZ(drVarScr("CST_PRICE_3"), 0)
        DSL_ATTD_CANOPY_SFP = Nulls.NZ(drVarScr("DSL_ATTD_CANOPY_SFP"), 0)
        GAS_SELF_OCT2_POST = Nulls.NZ(drVarScr("GAS_SELF_OCT2_POST"), 0)
        GAS_SELF_GRD1_PRICE = Nulls.NZ(drVarScr("GAS_SELF_GRD1_PRICE"), 0)
        CST_SELLING_AREA = Nulls.NZ(drVarScr("CST_SELLING_AREA"), 0)
        DSL_ATTD_GRD2_PRICE = Nulls.NZ(drVarScr("DSL_ATTD_GRD2_PRICE"), 0)
        GAS_SELF_CANOPY_FP = Nulls.NZ(drVarScr("GAS_SELF_CANOPY_FP"), 0)
        GAS_SELF_NO_CANOPY_FP = Nulls.NZ(drVarScr("GAS_SELF_NO_CANOPY_FP"), 0)
        QSR_CHICKEN = Nulls.NZ(drVarScr("QSR_CHICKEN"), 0)
        QSR_CHAIN2 = Nulls.NZ(drVarScr("QSR_CHAIN2"), 0)
        ADDRESS2_NEAR_TRAFFIC_CONTROL = Nulls.NZ(drVarScr("ADDRESS2_NEAR_TRAFFIC_CONTROL"), 0)
        DSL_BSNS_CREDIT_DAYS = Nulls.NZ(drVarScr("DSL_BSNS_CREDIT_DAYS"), 0)
        HOURS_ATTD_NOT_OFRD = Nulls.NZ(drVarScr("HOURS_ATTD_NOT_OFRD"), 0)
        QSR_PIZZA = Nulls.NZ(drVarScr("QSR_PIZZA"), 0)
        QSR_HAMBURGER = Nulls.NZ(drVarScr("QSR_HAMBURGER"), 0)
        ' PAYMENT_LOCATION is the last survey field. Every assignment after it reads drMKT alone,
        ' so drVarScr is not touched again.
        PAYMENT_LOCATION = Nulls.NZ(drVarScr("PAYMENT_LOCATION"), 0)

        ' From here to the end, market fields are assigned straight from drMKT without the
        ' Nulls.NZ wrapper used above, so each variable takes the raw field value as it stands.
        ' Code that reads these variables cannot count on the same defaulting as the earlier ones.
        ' Wrapping one of them in Nulls.NZ changes what the estimate receives whenever that
        ' market field is empty.
        MKT_DSL_PRICE_ATTD_GRD2_AVG = (drMKT("DSL_PRICE_ATTD_GRD2_AVG"))
        ' The attended diesel price averages are read in two different ways. Grade 1
        ' (MKT_DSL_PRICE_ATTD_GRD1_AVG) went through Nulls.NZ among the survey fields, while grade
        ' 2 on the line above is copied raw. An empty field can therefore yield different values
        ' for the two grades.
        MKT_DSL_PRICE_SELF_GRD1_AVG = (drMKT("DSL_PRICE_SELF_GRD1_AVG"))
        MKT_DSL_PRICE_SELF_GRD2_AVG = (drMKT("DSL_PRICE_SELF_GRD2_AVG"))
        MKT_DSL_SELF_GRD1_HI_PCT = (drMKT("DSL_SELF_GRD1_HI_PCT"))
        MKT_DSL_SELF_GRD1_LO_PCT = (drMKT("DSL_SELF_GRD1_LO_PCT"))
        MKT_DSL_SELF_GRD2_HI_PCT = (drMKT("DSL_SELF_GRD2_HI_PCT"))
        MKT_DSL_SELF_GRD2_LO_PCT = (drMKT("DSL_SELF_GRD2_LO_PCT"))
        ' The attended and self gasoline blocks each hold a HI_PCT and LO_PCT pair for grades 1 to
        ' 3, which is six variables per block. Diesel has pairs for grades 1 and 2 only. The
        ' attended diesel pairs were read with Nulls.NZ earlier, while the self diesel pairs just
        ' above are raw.
        MKT_GAS_ATTD_GRD1_HI_PCT = (drMKT("GAS_ATTD_GRD1_HI_PCT"))
        MKT_GAS_ATTD_GRD1_LO_PCT = (drMKT("GAS_ATTD_GRD1_LO_PCT"))
        MKT_GAS_ATTD_GRD2_HI_PCT = (drMKT("GAS_ATTD_GRD2_HI_PCT"))
        MKT_GAS_ATTD_GRD2_LO_PCT = (drMKT("GAS_ATTD_GRD2_LO_PCT"))
        MKT_GAS_ATTD_GRD3_HI_PCT = (drMKT("GAS_ATTD_GRD3_HI_PCT"))
        MKT_GAS_ATTD_GRD3_LO_PCT = (drMKT("GAS_ATTD_GRD3_LO_PCT"))
        MKT_GAS_PRICE_ATTD_GRD1_AVG = (drMKT("GAS_PRICE_ATTD_GRD1_AVG"))
        MKT_GAS_PRICE_ATTD_GRD2_AVG = (drMKT("GAS_PRICE_ATTD_GRD2_AVG"))
        MKT_GAS_PRICE_ATTD_GRD3_AVG = (drMKT("GAS_PRICE_ATTD_GRD3_AVG"))
        MKT_GAS_PRICE_SELF_GRD1_AVG = (drMKT("GAS_PRICE_SELF_GRD1_AVG"))
        MKT_GAS_PRICE_SELF_GRD2_AVG = (drMKT("GAS_PRICE_SELF_GRD2_AVG"))
        MKT_GAS_PRICE_SELF_GRD3_AVG = (drMKT("GAS_PRICE_SELF_GRD3_AVG"))
        MKT_GAS_SELF_GRD1_HI_PCT = (drMKT("GAS_SELF_GRD1_HI_PCT"))
        MKT_GAS_SELF_GRD1_LO_PCT = (drMKT("GAS_SELF_GRD1_LO_PCT"))
        MKT_GAS_SELF_GRD2_HI_PCT = (drMKT("GAS_SELF_GRD2_HI_PCT"))
        MKT_GAS_SELF_GRD2_LO_PCT = (drMKT("GAS_SELF_GRD2_LO_PCT"))
        MKT_GAS_SELF_GRD3_HI_PCT = (drMKT("GAS_SELF_GRD3_HI_PCT"))
        MKT_GAS_SELF_GRD3_LO_PCT = (drMKT("GAS_SELF_GRD3_LO_PCT"))
        ' MKT_OIL_CHANGE_AVG pairs with the survey's OIL_CHANGE_VOL, and MKT_QSR_SALES_AVG pairs
        ' with QSR_SALES. The site figures were passed through Nulls.NZ, but these market averages
        ' are raw, so the two sides of each pair do not share an empty-field rule.
        MKT_OIL_CHANGE_AVG = (drMKT("OIL_CHANGE_AVG"))
        ' The product ratios take one assignment per product: CNG, diesel grades 1 and 2, and
        ' gasoline grades 1 to 3, which makes six. The service ratios below take five: attended
        ' and self for both diesel and gasoline, plus CNG. Adding a grade or service mode means
        ' adding its own line to the group concerned.
        MKT_PRODUCT_RATIO_CNG = (drMKT("PRODUCT_RATIO_CNG"))
        MKT_PRODUCT_RATIO_DSL_GRD1 = (drMKT("PRODUCT_RATIO_DSL_GRD1"))
        MKT_PRODUCT_RATIO_DSL_GRD2 = (drMKT("PRODUCT_RATIO_DSL_GRD2"))
        MKT_PRODUCT_RATIO_GAS_GRD1 = (drMKT("PRODUCT_RATIO_GAS_GRD1"))
        MKT_PRODUCT_RATIO_GAS_GRD2 = (drMKT("PRODUCT_RATIO_GAS_GRD2"))
        MKT_PRODUCT_RATIO_GAS_GRD3 = (drMKT("PRODUCT_RATIO_GAS_GRD3"))
        MKT_QSR_SALES_AVG = (drMKT("QSR_SALES_AVG"))
        MKT_SERVICE_RATIO_ATTD_DSL = (drMKT("SERVICE_RATIO_ATTD_DSL"))
        MKT_SERVICE_RATIO_ATTD_GAS = (drMKT("SERVICE_RATIO_ATTD_GAS"))
        MKT_SERVICE_RATIO_CNG = (drMKT("SERVICE_RATIO_CNG"))
        MKT_SERVICE_RATIO_SELF_DSL = (drMKT("SERVICE_RATIO_SELF_DSL"))
        MKT_SERVICE_RATIO_SELF_GAS = (drMKT("SERVICE_RATIO_SELF_GAS"))

        ' The two wash averages are spelled differently from each other, one WASH and one WSH.
        ' Each string must match its market column exactly, whatever the variable is called.
        MKT_WASH_PRICE_AVG = (drMKT("WASH_PRICE_AVG"))
        MKT_WSH_VOL_AVG = (drMKT("WSH_VOL_AVG"))
        ' Version1 breaks the MKT_ naming rule and reads the column "VERSION" whole. Like the
        ' block above, it is assigned raw, so it holds whatever the market row contains for that
        ' column.
        Version1 = drMKT("VERSION")

        ' Execution reaches this line only when every lookup has succeeded. No field is checked
        ' for range or type anywhere in this function.
        Return True

    End Function

End Module
