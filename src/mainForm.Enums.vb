' Declares the form's named integer constants, one enum per group. Members without an explicit
' value number from 0 in order of declaration.
Partial Public Class mainForm
    Inherits System.Windows.Forms.Form

    Private Enum apiDataList
        regData
        accountCode
        accountName
        ordererCode
        ordererName
        phone
        zip
        refer
        address
    End Enum

    ''' <summary>
    ''' With no access modifier, this nested enum is Public, unlike the Private ones, so code
    ''' outside the class can use it.
    ''' </summary>
    Enum codeStateList
        ERP
        MES
    End Enum

    Private Enum defaultList
        regDate
        accCode
        accName
        chrCode
        warehouse
        ordCode
        ordName
        country
        recName

        ''' <summary>
        ''' Blank lines do not break the numbering: phone follows recName (8) as 9, and refer ends
        ''' at 12.
        ''' </summary>
        phone
        zip
        address

        refer
    End Enum

    Private Enum directData
        code
        name
        count

        ''' <summary>
        ''' id continues right after count, so it equals 3.
        ''' </summary>
        id
    End Enum

    Enum itemCode
        code
        name
        count
        face
        eye

        chkCount
        serialNum
        type
        pkCode
        prodCode

        ''' <summary>
        ''' id is 10, the number of members declared before it.
        ''' </summary>
        id
    End Enum

    Private Enum modelList
        ''' <summary>
        ''' Starting at 1 shifts every later member up, so EFFECT is 6 and no member equals 0.
        ''' </summary>
        PRO = 1
        LUX
        MAXIMUM
        ALPHA
        ALTO
        EFFECT
    End Enum

    Private Enum optionCkbList
        weight
        barcode
        printer
        api
    End Enum

    Private Enum optionTxbList
        comCode
        erpCode
        mesCode

        weightPlus
        weightMinus
        autoCount
    End Enum

    Private Enum parsingCode
        data
        row
        id
        itemcount
        regDate
        account
        code
        name

        orderDetail
        orderSheet
        ordererCode
        ordererName
        phone
        zip
        address
        refer

        item
        state
    End Enum

    Private Enum printTxbList
        name
        label
        barcode
        text
        labro
        lazeb
    End Enum

    Private Enum saveList
        ckbData
        comport
        divideCode
        print

        lastCount
        ''' <summary>
        ''' maxSave is last, so its value 5 equals the number of members before it.
        ''' </summary>
        maxSave
    End Enum

    Private Enum scanList
        itemcode
        prodcode
        faceshot
        eyeshot

        ''' <summary>
        ''' maxscan is 4, the number of members before it.
        ''' </summary>
        maxscan
    End Enum

    Private Enum setInfoList
        topSerial
        midSerial
        botSerial

        topshot
        midshot
        botshot

        model
        abroad
        agency
        modelNum
        typeNum
        prodCode

    End Enum

    Private Enum txbNameList
        name
        nowCount
        targetCount
    End Enum

    Private Enum typeList
        prodset_V1
        prodface_V2
        prodeye
        prodbody_V3
    End Enum


End Class
