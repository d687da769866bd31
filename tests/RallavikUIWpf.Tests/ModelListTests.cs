/*
 * Checks ModelList's two lists. Models that are not connected are listed by name. Connected models
 * are ordered by priority, and MaxPrio is their highest priority, or 0 when none are connected.
 * RaisePrio swaps a model with the one above it while the priority values stay in place.
 * DisconnectModel returns a model to the list of models that are not connected.
 */
using System;
using System.Collections.ObjectModel;
using System.Linq;
using Rallavik.UI.Wpf.ViewModel;
using Xunit;

namespace Rallavik.UI.Wpf.Tests
{
    public class ModelListTests
    {
        [Fact]
        public void Connected_models_keep_priority_order_and_raising_one_swaps_it_with_the_one_above()
        {
            var crown = new Model(1, "Crown");
            var bridge = new Model(2, "Bridge");
            var checkUp = new Model(3, "Check-up");
            var list = new ModelList(7, "Clinic list", null, 17, null)
            {
                NotConnectedModelsUnsorted = new ObservableCollection<Model>(new[] { crown, bridge, checkUp })
            };

            // The models are sorted by name even though they were inserted as Crown, Bridge,
            // Check-up.
            Assert.Equal(new[] { "Bridge", "Check-up", "Crown" }, list.NotConnectedModels.Select(m => m.Name));
            Assert.Equal(0, list.MaxPrio());

            // "Connect all" appends in name order with rising priorities; a stored link comes by its key.
            list.ConnectModel(list.NotConnectedModels.First(), list.MaxPrio() + 1);
            // Arguments are priority 5 and model ID 1, so Crown is connected at 5, as the priority
            // assertion below shows.
            list.ConnectModel(5, 1, Guid.Empty);
            list.ConnectModel(checkUp, 3);
            Assert.Equal(new[] { "Bridge", "Check-up", "Crown" }, list.ConnectedModels.Select(m => m.SelectedModel.Name));
            // Crown was connected at 5 before Check-up at 3, yet the list is ordered by priority.
            Assert.Equal(new[] { 1.0, 3.0, 5.0 }, list.ConnectedModels.Select(m => m.Prio));
            Assert.Empty(list.NotConnectedModels);

            list.RaisePrio(list.ConnectedModels[2]);
            Assert.Equal(new[] { "Bridge", "Crown", "Check-up" }, list.ConnectedModels.Select(m => m.SelectedModel.Name));
            // After the swap the priorities are still 1, 3, 5, so they stay with the positions
            // while the models move.
            Assert.Equal(new[] { 1.0, 3.0, 5.0 }, list.ConnectedModels.Select(m => m.Prio));
            // The top one cannot go higher.
            list.RaisePrio(list.ConnectedModels[0]);
            Assert.Equal("Bridge", list.ConnectedModels[0].SelectedModel.Name);

            list.DisconnectModel(bridge);
            Assert.Equal(new[] { "Bridge" }, list.NotConnectedModels.Select(m => m.Name));
            // With Bridge gone, Crown's 5 is the highest priority left.
            Assert.Equal(5.0, list.MaxPrio());
        }
    }
}
