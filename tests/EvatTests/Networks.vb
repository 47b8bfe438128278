''' <summary>
''' A small network shared by the tests: stage A (Well, Pump) sends water through the
''' one-to-one junction J to stage B (Farm); Pump buys energy from Grid; Farm sells crop to Market
''' and emits CO2 to Air. Grid, J, Market and Air belong to no stage.
''' </summary>
Friend Module Networks

    Public Const TwoStages As String =
        "<Model>" &
        "<Entity Type='Resource' Id='water' Name='Water' Unit='m3'/>" &
        "<Entity Type='Resource' Id='crop' Name='Crop' Unit='t'/>" &
        "<Entity Type='Resource' Id='energy' Name='Energy' Unit='kWh'/>" &
        "<Entity Type='Resource' Id='co2' Name='CO2' Unit='t'/>" &
        "<Entity Type='Phase' Id='A' Name='Supply'/>" &
        "<Entity Type='Phase' Id='B' Name='Farming'/>" &
        "<Entity Type='InputNode' Id='well' Name='Well' Phase='A'/>" &
        "<Entity Type='Process' Id='pump' Name='Pump' Phase='A'/>" &
        "<Entity Type='Process' Id='farm' Name='Farm' Phase='B'/>" &
        "<Entity Type='InputNode' Id='grid' Name='Grid'/>" &
        "<Entity Type='Junction' Id='j' Name='J'/>" &
        "<Entity Type='OutputNode' Id='market' Name='Market'/>" &
        "<Entity Type='OutputNode' Id='air' Name='Air'/>" &
        "<Entity Type='Link' Id='l1' Source='well' Target='pump'><Flow Resource='water' Quantity='100'/></Entity>" &
        "<Entity Type='Link' Id='l2' Source='grid' Target='pump'><Flow Resource='energy' Quantity='50'/></Entity>" &
        "<Entity Type='Link' Id='l3' Source='pump' Target='j'><Flow Resource='water' Quantity='100'/></Entity>" &
        "<Entity Type='Link' Id='l4' Source='j' Target='farm'><Flow Resource='water' Quantity='100'/></Entity>" &
        "<Entity Type='Link' Id='l5' Source='farm' Target='market'><Flow Resource='crop' Quantity='20'/></Entity>" &
        "<Entity Type='Link' Id='l6' Source='farm' Target='air'><Flow Resource='co2' Quantity='4'/></Entity>" &
        "</Model>"

    Public Function LoadTwoStages() As EvatModel
        Dim model As New EvatModel
        model.LoadFromString(TwoStages, "1")
        model.clearEVATModel()
        Return model
    End Function

End Module
