''' <summary>
''' Checks CydeVik.CapitalRMB on fixed amounts: zero, inner zeros, 0.049 rounding up to 伍分, a
''' negative amount, and a 14-digit amount that gets the failure text instead.
''' </summary>
Public Class CapitalRMBTests
    <Fact>
    Public Sub WritesAmountsInCapitalNumerals()
        Assert.Equal("零元", CydeVik.CapitalRMB(0))
        Assert.Equal("壹佰贰拾叁元肆角伍分", CydeVik.CapitalRMB(123.45D))
        Assert.Equal("壹仟万零壹佰元零伍分", CydeVik.CapitalRMB(10000100.05D))
        Assert.Equal("壹拾亿零叁元陆角", CydeVik.CapitalRMB(1000000003.6D))
        Assert.Equal("伍分", CydeVik.CapitalRMB(0.049D))
        Assert.Equal("负贰拾元", CydeVik.CapitalRMB(-20))
        Assert.Equal("数据过大，转换失败", CydeVik.CapitalRMB(12345678901234D))
    End Sub
End Class
