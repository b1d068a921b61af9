''' <summary>
''' Holds the numeric codes the program passes around, as enums nested in one class. They cover
''' modes, item and contact types, prompt and query identifiers, access-right codes, stock
''' statements, transfer types and location categories. Most values are set explicitly and are not
''' contiguous, so a member's number, not its position, is what other code depends on. Several
''' members are aliases that reuse another member's value. Buffer uses Query.GET_PRICE_LISTS to
''' fetch the SQL for its price-list query and puts CONTACT_TYPE.SUPPLIER into its supplier filter
''' as a number.
''' </summary>
Public Class AppEnums
    Enum POSMODE
        POS = 0
        POS_CLASSIC = 1
        POS_DUOS = 2
    End Enum
    Enum ITEMPOSMODE
        DORDERO = 0
        DORDERO_INVENTORY = 1
    End Enum
    Enum PrecentageAmountModeID
        PERCENTAGE = 0
        AMOUNT = 1
    End Enum
    ''' <summary>
    ''' Starts at 1, not 0. When Buffer.LoadSuppliers concatenates SUPPLIER into its SQL, VB renders
    ''' the enum as its number, so the filter reads ContactSubTypeID=2.
    ''' </summary>
    Enum CONTACT_TYPE
        CUSTOMER = 1
        SUPPLIER = 2
    End Enum
    ''' <summary>
    ''' The last four members are aliases that reuse earlier values, for example INVENTORY_ITEM
    ''' equals RAW_MATERIAL_INGREDIENT (4), so the enum has only six distinct values. Because of the
    ''' duplicates, turning 4 back into a name through ToString may give either name.
    ''' </summary>
    Enum ITEM_TYPE
        AVAILABLE_FOR_SALE_INHOUSE = 0
        AVAILABLE_FOR_SALE_TRADING = 1
        AVAILABLE_FOR_SALE_SERVICE = 2
        RAW_MATERIAL_BOM = 3
        RAW_MATERIAL_INGREDIENT = 4
        SELF_CONSUMABLES = 5
        INVENTORY_ITEM = RAW_MATERIAL_INGREDIENT
        SERVICE_ITEM = AVAILABLE_FOR_SALE_TRADING
        CONSUMABLE_ITEM = SELF_CONSUMABLES
        EXPENSE_ITEM = RAW_MATERIAL_BOM
    End Enum
    ''' <summary>
    ''' Each member takes its value from ITEM_TYPE, so converting between the two enums keeps the
    ''' meaning: Inventory is 4, NonInventory 5, Service 2 and Assembly 3. ITEM_TYPE values 0 and 1
    ''' have no counterpart here.
    ''' </summary>
    Enum MyItemType
        Inventory = ITEM_TYPE.RAW_MATERIAL_INGREDIENT
        NonInventory = ITEM_TYPE.SELF_CONSUMABLES
        Service = ITEM_TYPE.AVAILABLE_FOR_SALE_SERVICE
        Assembly = ITEM_TYPE.RAW_MATERIAL_BOM
    End Enum
    Enum SHOW_CONTACT_AS
        PERSONAL_NAME = 0
        COMPANY_NAME = 1
    End Enum
    ''' <summary>
    ''' Values are explicit and unordered. ITEM_TYPE and ITEM_TYPE_ID both equal 2030, so either
    ''' name yields the same code.
    ''' </summary>
    Enum PromptSeparator
        GENDER = 1602
        CONTACT_TYPE = 2035
        OCCASIONS = 1009
        ITEM_GROUP = 2002
        ITEM_CLUB_GROUP = 2033
        ITEM_CATEGORY = 2001
        SUB_ITEM = 2005
        COUNTER_ID = 2021
        PRICE_LIST_TITLE_ID = 2004
        INGREDIENT_UNIT_TYPE = 2017
        MENU_ITEM_INGREDIENT = 2018
        ITEM_TYPE = 2030
        LOCATION_CATEGORY = 2040
        DISPOSAL_TYPE = 2043
        ITEM_TYPE_ID = 2030
        STOCK_STATEMENT = 2053
        PURCHASE_PRICE = 2054
        STN_TYPE = 2055
    End Enum
    ''' <summary>
    ''' No values are given, so members number from 0: UN is 0, and Q1 through Q4 are 1 through 4.
    ''' </summary>
    Enum MEID
        UN
        Q1
        Q2
        Q3
        Q4
    End Enum
    ''' <summary>
    ''' Each member identifies a query; Buffer.LoadPriceLists passes GET_PRICE_LISTS (66) to
    ''' LoadQuery.GetQuery to obtain its SQL text. Values are explicit and have gaps, so a new
    ''' member needs an unused number rather than the next position.
    ''' </summary>
    Enum Query
        GET_OCCASION_DETAILS = 1
        SEARCH_CONTACTS = 2
        ITEM_GET_ITEMS = 7
        SALE_GET_PRICE_LIST = 17
        INGREDIENT_GET_ITEM_VIEW = 22
        INGREDIENT_GET_INGREDIENTS = 23
        INGREDIENT_GET_INHOUSE_COST = 25
        MENU_CARD_PRINT = 26
        INVENTORY_ST_GET_TRANSACTION_TYPE = 77
        INVENTORY_ST_GET_LOCATION = 78
        INVENTORY_ST_GET_ITEMS = 79
        INVENTORY_ST_GET_CATEGORY = 80
        INVENTORY_ST_GET_ITEM_GROUP = 81
        INVENTORY_ST_GET_ITEM_SUBGROUP = 82
        INVENTORY_PR_ITEM_LIST_WITH_LAST_PURCHASE_REFERENCE = 83
        INVENTORY_PR_GET_SUPPLIERS = 84
        INVENTORY_PR_GET_PURCHASE_ITEMS = 85
        Get_Item20_Content = 86
        Get_Item_Category_Item20 = 87
        Get_Pricelist_Item20 = 88
        INVENTORY_PR_GET_PURCHASE_DETAILS_SUPPLIERWISE = 89
        INVENTORY_PR_GET_PURCHASE_DETAILS_ITEMWISE = 90
        INVENTORY_GET_STOCK_STATEMENT = 91
        GET_PURCHASE = 92
        GET_PURCHASE_ITEM_DETRAILS = 93
        GET_STOCK_LEVEL_ITEM_FOR_AUDIT = 94
        GET_NON_MOVING_ITEMS = 95
        GET_SUSPENSE_ITEM = 96
        GET_ITEM_EXPIRY_DETAIL = 97
        GET_AUDIT_STOCK_DETAIL = 98
        GET_PRICE_LIST_PRINT = 99
        INGREDIENT_GET_COST_DETAILS = 100
        INGREDIENT_GET_INGREDIENT_DETAILS_ITEMWISE = 101
        GET_STOCK_ANALYSIS_ITEM = 102
        STN_CONSUMPTION = 103
        GET_AUDIT_STOCK = 104
        GET_LAST_APPLICABLE_PRICE_OF_ALL_ITEMS = 105
        GET_STOCK_ANALYSIS_LOACTION = 106
        GET_STOCK_ANALYSIS_ITEM_CATEGORY = 107
        GET_STOCK_ANALYSIS_ITEM_GROUP = 108
        GET_STOCK_ANALYSIS_ITEM_SUB_GROUP = 109

        GET_PURCHASED_ITEMS_QUANTITY = 111
        GET_ALL_ITEMS_OF_ALL_LOCATION = 112
        GET_CONSUMPTION_TRANSACTION = 113

        GET_ALL_ITEMS_FOR_ANALYSIS = 124
        GET_OPENING_BALANCE = 125
        GET_PURCHASE_QUANTITY = 126
        GET_STN_IN_QUANTITY = 127
        GET_STN_OUT_QUANTITY = 128
        GET_STOCK_VARIANCE = 138
        GET_SALE_QUANTITY = 141
        GET_STN_DETAILS = 142
        GET_ITEM_PURCHASE_QUANTITY = 143
        GET_ITEM_STN_QUANTITY = 144
        GET_ITEM_APPLICABLE_PRICE = 145
        GET_ITEM_LOACTION_WISE = 146
        GET_ITEMS_FOR_INVENTORY = 147

        ''' <summary>
        ''' This block drops back to 63–76 and then jumps to 154 and above. The entries are not
        ''' sorted, so only the explicit numbers matter.
        ''' </summary>
        PRICE_LIST_RESERT_PRICE_LIST_STATUS = 64
        PRICE_LIST_GET_PRICE_LIST_DETAILS = 65
        GET_PRICE_LISTS = 66
        GET_LOCATION_DETAILS = 69
        GET_STOCK_REPORT = 70
        GET_PURCHASE_DETAILS = 71
        GET_ALL_TRANSACTION_BETWEEN_TWO_DATES = 72
        GET_LAST_PURCHASE_PRICE = 73
        GET_AVG_PURCHASE_PRICE = 74
        GET_STOCK_LEVEL_TABLE = 75
        GET_ITEM_LAST_PURCHASE_UNIT = 76
        INGREDIENT_INGREDIENT_AND_COSTING_REPORT = 63
        GET_MAX_PURCHASE_NUMBER = 154
        UPDATE_STOCK_20_PURCHASE = 169
        UPDATE_STOCK_20_OPENING_BALANCE = 170
        UPDATE_STOCK_20_STN = 171
        UPDATE_STOCK_20_SALE = 172
        INVENTRORY_ITEM_GET_ITEM = 174
        GET_UOM = 180
        GET_STOCK_LEVEL = 181
        GET_STOCK_AUDIT = 182
        GET_ITEM_PURCHASE_DETAILS = 183
        GET_MAXIMUM_ITEM_PURCHASE_DATE = 184
        GET_MINIMUM_PURCHASE_DATE = 185
        GET_ITEM_MAXIMUM_TRANSACTION_DATE = 186
        GET_SUM_PURCHASE_QUANTITY = 187
        GET_SUM_TRANSACTION_QUANTITY = 188
        GET_STN_MAX_PURCHASE_DATE = 189
        GET_STN_MIN_PURCHASE_DATE = 190
        GET_STN_MAX_TRANSACTION_DATE = 191
        GET_STN_PURCHASE_QUANTITY = 192
        GET_STN_SUM_TRANSACTION_QUANTITY = 193
        'Report Operations
        MY_REPORTS_STOCK_LEVEL = 212
    End Enum
    ''' <summary>
    ''' Holds a single report code, 101. It is a separate enum type from Query, so it is not
    ''' interchangeable with Query's member of the same number without a cast.
    ''' </summary>
    Enum Report
        STN_REPORT = 101
    End Enum
    ''' <summary>
    ''' Rights are spaced in steps of ten, with POS_ALLOW_EDIT_PRICE at 15 between two of them, and
    ''' are grouped by area rather than sorted by value. A new right needs a number not already
    ''' taken.
    ''' </summary>
    Enum AccessRights
        SECTION_ACCESS = 430
        SECTION_UPDATE = 440

        ITEM_MANAGEMENT_ACCESS = 340
        ITEM_MANAGEMENT_UPDATE = 350

        POS_CANCEL_ORDER_TICKET = 10
        POS_ALLOW_EDIT_PRICE = 15
        POS_CANCEL_ORDER_TICKET_AFTER_PRINTING = 20
        POS_ITEM_TRANSFER = 30
        POS_TABLE_TRANSFER = 40
        POS_ADD_CUSTOM_ITEM = 50
        POS_MANAGE_FAVORITE_ITEM = 60
        POS_REMOTE_DESKTOP = 70

        PRINT_OPTION_SETTLE_NON_CHARGEABLE = 80
        PRINT_OPTION_SETTLE_COMPLIMENTARY = 90
        PRINT_OPTION_SETTLE_VOID = 100
        PRINT_OPTION_SKIP_VAT = 110
        PRINT_OPTION_SKIP_SERVICE_TAX = 120
        PRINT_OPTION_SKIP_SERVICE_CHARGES = 130
        PRINT_OPTION_APPLY_DISCOUNT = 140
        PRINT_OPTION_APPLY_PRICE_LIST = 150

        SETTLEMENT_ACCESS = 160
        SETTLEMENT_SETTLE_INVOICE = 170
        SETTLEMENT_SETTLE_COMPLIMENTARY = 180
        SETTLEMENT_SETTLE_VOID = 190
        SETTLEMENT_UNSETTLE = 200
        SETTLEMENT_EDIT_INVOICE = 210

        ANALYSIS_ACCESS = 240
        ANALYSIS_DASHBOARD = 250
        ANALYSIS_SHOW_GRAPH = 260
        ANALYSIS_SHOW_MENU_ENGINEERING = 270

        REPORTS_SALE = 280
        REPORTS_COLLECTION = 290
        REPORTS_CASHIER = 300
        REPORTS_ORDER_TICKET = 310
        REPORTS_GUEST = 320
        REPORTS_PERMIT = 330

        MANAGE_ACCOUNTS = 220
        MANAGE_CONTACTS = 230
        MANAGE_PRICE_LIST = 360
        MANAGE_STAFF_MEMBERS = 370

        CONFIGURATION_MANAGE_GLOBAL = 380
        CONFIGURATION_MANAGE_LOCAL = 390
        CONFIGURATION_MANAGE_USERS = 400
        CONFIGURATION_MANAGE_PRINTER = 410
        CONFIGURATION_MANAGE_INVOICE_GROUP = 420

        MANAGE_LAYOUT = 450
        SET_REFRESH_TIMER = 460

        'Purchase Details
        PURCHASE_DETAILS_UPDATE = 470
        PURCHASE_DETAILS_COPY = 480
        PURCHASE_DETAILS_REPORTS = 490

        'STN
        STN_UPDATE = 500
        STN_BACKDATED_UPDATE = 510
        STN_COPY_DETAILS = 520
        STN_REPORTS = 530

        'Stock Audit
        STOCK_AUDIT_ACCESS = 540
        STOCK_AUDIT_UPDATE = 550
        STOCK_AUDIT_ROLLBACK = 560
        STOCK_AUDIT_REPORTS = 570

        STOCK_LEVEL_UPDATE = 580

        'Ingredient
        INGREDIENT_SETUP_UPDATE = 590
        INGREDIENT_COSTING_UPDATE = 600

        'Location Details
        LOCATION_DETAILS_UPDATE = 610
        UOM_UPDATE = 620
        PRINT_BARCODE = 630
        STN_ALLOW_NEGATIVE_STOCK = 640
    End Enum

    Enum TRANSACTION_STATUS
        PROCESSED = 0
    End Enum

    Enum REFERENCE_TYPE
        CHALLAN_INVOICE = 0
        CHALLAN = 1
        INVOICE = 2
    End Enum
    ''' <summary>
    ''' Members number implicitly from 0, so SECTIONWISE is 0 and SERIALINVOICE_GROUPWISE is 4.
    ''' Inserting a member in the middle would shift every later value.
    ''' </summary>
    Enum InvoiceStrategies
        SECTIONWISE
        GROUPWISE
        SECTION_GROUPWISE
        SERIALINVOICE
        SERIALINVOICE_GROUPWISE
    End Enum
    ''' <summary>
    ''' Starts at 1, so a value of 0 matches no member.
    ''' </summary>
    Enum STOCK_STATEMENT
        STOCK_STATEMENT = 1
        ITEM_OUT_OF_STOCK = 2
        EXCESS_STOCK = 3
        BELOW_REORDER = 4
        BELOW_MINIMUM_lEVEL = 5
        BELOW_BUFFER_LEVEL = 6
        NON_MOVING = 7
    End Enum
    ''' <summary>
    ''' Implicit numbering makes LAST_PURCHASE_PRICE 0 and YEARLY_AVG_PURCHASE_PRICE 5, so the
    ''' declaration order defines each value.
    ''' </summary>
    Enum PURCHASE_PRICE
        LAST_PURCHASE_PRICE
        FIFTEEN_DAYS_AVG_PURCHASE_PRICE
        MONTHLY_AVG_PURCHASE_PRICE
        QUATERLY_AVG_PURCHASE_PRICE
        HALF_YEARLY_AVG_PURCHASE_PRICE
        YEARLY_AVG_PURCHASE_PRICE
    End Enum
    Enum TAX_GROUP
        VAT = 1
        ST = 2
    End Enum
    ''' <summary>
    ''' STN_DAMAGE and STN_LOSS are aliases for 502 and 503, so the enum holds seven distinct
    ''' values.
    ''' </summary>
    Enum STN_TYPE
        STN_DEFAULT = 0
        STN_DEFAULT_RETURN = 1
        STN_CONSUMPTION = 51
        STN_DISPOSAL_SCRAP = 52
        STN_AUTO_CONSUMPTION = 501
        STN_AUTO_DISPOSAL_SCRAP = 502
        STN_AUTO_SUSPENSE = 503
        STN_DAMAGE = STN_AUTO_DISPOSAL_SCRAP
        STN_LOSS = STN_AUTO_SUSPENSE
    End Enum
    Enum LOCATION_CATEGORY
        WAREHOUSE_OR_GODOWN = 0
        POS = 1
        SCRAP_OR_DISPOSAL = 2
        PREPARATION_OR_MANUFACTURING = 3
    End Enum

End Class
