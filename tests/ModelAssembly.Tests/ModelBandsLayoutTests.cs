using DevExpress.ExpressApp.Model.Core;

namespace ModelAssembly.Tests;

/// <summary>The library's example: a node made through its own InitializeNodeInfo and Create reads its registered defaults, then what is set.</summary>
public class ModelBandsLayoutTests {
    [Fact]
    public void NodeReadsItsRegisteredDefaultsUntilAValueIsSet() {
        var nodeInfo = new ModelNodeInfo();
        ModelBandsLayout.InitializeNodeInfo(nodeInfo);
        var layout = (ModelBandsLayout)ModelBandsLayout.Create(nodeInfo, "BandsLayout");

        Assert.True(layout.AllowColumnMoving);
        Assert.Equal(-1, layout.BandPanelRowHeight);

        layout.BandPanelRowHeight = 24;

        Assert.Equal(24, layout.BandPanelRowHeight);
        Assert.True(layout.AllowColumnMoving);
    }
}
