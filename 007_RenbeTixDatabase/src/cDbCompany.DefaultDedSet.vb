' Fills a company database with a fixed default set of 33 entries, each keyed by one
' cEnum.DedAnchor value and added through one of four helpers over one shared OleDb connection.
Imports System.Data.OleDb
Imports RenbeTix.Support

Partial Public Class cDbCompany

#Region "Add - vychozi sady"

    ''' <summary>
    ''' Private and Shared, so it needs no instance and the caller must supply the connection; there
    ''' is no Try block, so an exception from any helper stops all calls after it.
    ''' </summary>
    Private Shared Sub AddDefaultSetDed(ByRef cn As OleDbConnection)

        'zdravotni
        DedAdd(cn, cEnum.DedAnchor.ZPVerejna)
        DedAdd(cn, cEnum.DedAnchor.ZPBrigg)
        DedAdd(cn, cEnum.DedAnchor.ZPMetalB)
        DedAdd(cn, cEnum.DedAnchor.ZPCesko)
        DedAdd(cn, cEnum.DedAnchor.ZPOZP)
        DedAdd(cn, cEnum.DedAnchor.ZPCPZP)
        DedAdd(cn, cEnum.DedAnchor.ZPCKP)
        DedAdd(cn, cEnum.DedAnchor.ZPVZP)
        DedAdd(cn, cEnum.DedAnchor.ZPRBP)
        DedAdd(cn, cEnum.DedAnchor.ZPVOZP)
        DedAdd(cn, cEnum.DedAnchor.ZPVOZPS)

        'FPS
        FpsAdd(cn, cEnum.DedAnchor.FPSPredDuchod)
        ' Each group passes its anchors to its own helper, so moving an anchor into another group
        ' also changes which helper receives it.
        FpsAdd(cn, cEnum.DedAnchor.FPSVPS)
        FpsAdd(cn, cEnum.DedAnchor.FPSICZU)
        FpsAdd(cn, cEnum.DedAnchor.FPSICZUVS)
        FpsAdd(cn, cEnum.DedAnchor.FPSPMB)
        FpsAdd(cn, cEnum.DedAnchor.FPSPMB_UP)
        FpsAdd(cn, cEnum.DedAnchor.FPSOpavia)
        FpsAdd(cn, cEnum.DedAnchor.FPSOZavod)
        FpsAdd(cn, cEnum.DedAnchor.FPSAllianzVZP)
        FpsAdd(cn, cEnum.DedAnchor.FPSAllianzVZPSluz)
        FpsAdd(cn, cEnum.DedAnchor.FPSAllianzVZPVetek)

        'OSS
        OssAdd(cn, cEnum.DedAnchor.OSSCSSZRuzne)
        OssAdd(cn, cEnum.DedAnchor.OSSCSSZKontrola)
        OssAdd(cn, cEnum.DedAnchor.OSSMPSV)
        OssAdd(cn, cEnum.DedAnchor.OSSCSSZPojistne)
        OssAdd(cn, cEnum.DedAnchor.OSSCSSZPreplatek)
        OssAdd(cn, cEnum.DedAnchor.OSSUradPrace)
        OssAdd(cn, cEnum.DedAnchor.OSSObec)
        OssAdd(cn, cEnum.DedAnchor.OSSKraj)

        '2.pilir
        P2Add(cn, cEnum.DedAnchor.P2Generali)
        ' This is the final group, and the method returns nothing, so callers get no count or
        ' status back.
        P2Add(cn, cEnum.DedAnchor.P2Axa)
        P2Add(cn, cEnum.DedAnchor.P2Kooperativa)

    End Sub

#End Region


End Class
