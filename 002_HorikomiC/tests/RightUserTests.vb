Imports HorikomiC_UserMath

Public Class RightUserTests

    ' UserCheckRight asks one of the ten requests at random; each must get its own reply.
    <Fact>
    Public Sub AskAnswersEachRequestAndNoneOtherwise()
        Dim requests() As String = {"ABCDEFG", "EGEKREL", "KFWEMFDIOPGUOPO", "468539ERE0372", "KGMFL4URJGMV",
                                    "JRTLTPFUIDEHRKF", "FLDDOERRJFBV", "SFDFKFGERUEIEO", "POUYTEEHJKBXC", "ZCCVBNKLHDSERTUY"}
        Dim replies() As String = {"183746FJFHE84", "KJHGFDNVCU", "RRTBT5678934", "GHJMNFRRERE", "HFERPTKV83KFG",
                                   "MXBEELEUT9", "383JKMTGF0EP", "DFKJRTI40TRIG", "RLJKWRFGOFD", "49RTIFLBKSGTE335"}
        Dim ru As New RightUser
        For i As Integer = 0 To 9
            Assert.Equal(replies(i), ru.Ask(requests(i)))
        Next
        Assert.Equal("None", ru.Ask("abcdefg"))
        Assert.Equal("None", ru.Ask(Nothing))
    End Sub

    <Fact>
    Public Sub KeyPhrasesGiveAnswersAndWrongPhrasesTheirDefaults()
        Dim ru As New RightUser
        Assert.Equal("掘り込みＣ", ru.PrName("プログラム名"))
        Assert.Equal(2.0F, ru.ProgVerNo("バージョン"))
        Assert.Equal(New Date(2020, 7, 12), ru.AskDllDate("ＤＬＬ作成日"))
        Assert.Equal("ExampleCustomer", ru.CustomerName())
        Assert.Equal("TEST-PC", ru.MachineName())
        Dim u1 As String = "", u2 As String = ""
        ru.User("あなたは誰", u1, u2)
        Assert.Equal("Ethernet", u1)
        Assert.Equal("ABCD1234E5FE", u2)

        Assert.Equal("None", ru.PrName("name"))
        Assert.Equal(-1.0F, ru.ProgVerNo("version"))
        Assert.Equal(New Date(2000, 1, 1), ru.AskDllDate("date"))
        ru.User("who", u1, u2)
        Assert.Equal("None", u1)
        Assert.Equal("None", u2)
    End Sub

End Class
