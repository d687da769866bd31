/*
 * Loads each listed XAML view from the Views folder beside the test assembly and walks its element
 * tree. Every binding path is resolved by reflection against the view model type, or against the
 * item type once an ItemsSource binding has been met. Paths that resolve to nothing are gathered
 * for each view and reported in the assertion message. A view with no bindings at all also fails,
 * so a wrong file cannot pass unnoticed.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Xml.Linq;
using Rallavik.Online.OnlineBooking.Backend.Client.Module.Service.ViewModels;
using Rallavik.Online.OnlineBooking.Backend.Client.Module.ViewModels;
using Xunit;

namespace ConfigClient.Tests
{
    /// <summary>
    /// Each view of the configuration client binds its controls to members its view model (the DataContext its
    /// code-behind sets) holds; a path that names no member would leave the control unjoined on screen. Inside an
    /// ItemsSource (list, grid) the paths are read on the item type.
    /// </summary>
    public class ViewBindingTests
    {
        /// <summary>
        /// Keys are XAML file names without the extension, each paired with the view model type its
        /// paths are resolved on.
        /// </summary>
        private static readonly Dictionary<string, Type> Views = new Dictionary<string, Type>
        {
            { "AccountActivateView", typeof(AccountActivateViewModel) },
            { "CertificateManagementView", typeof(CertificateManagementViewModel) },
            { "ChangeAccountInfoModal", typeof(ChangeAccountInfoViewModel) },
            { "ClinicApiPermissionView", typeof(ClinicApiPermissionViewModel) },
            { "DatabaseManagementView", typeof(DatabaseManagementViewModel) },
            { "MyAccountView", typeof(MyAccountViewModel) },
            { "WelcomeActivateView", typeof(WelcomeActivateViewModel) },
            { "NavigationView", typeof(NavigationViewModel) },
            { "ManageServiceView", typeof(ManageServiceViewModel) },
            { "ServiceNavigation", typeof(ServiceNavigationViewModel) },
            { "ClinicianConsentsWindow", typeof(ClinicianConsentViewModel) },
        };

        [Fact]
        public void Every_binding_of_each_view_names_a_member_of_its_view_model()
        {
            foreach (var view in Views)
            {
                var missing = new List<string>();
                // The files must sit under Views beside the test assembly, and XDocument.Load
                // throws for one that is missing.
                var count = Check(XDocument.Load(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Views", view.Key + ".xaml")).Root, view.Value, missing);
                Assert.True(count > 0, view.Key + " binds nothing");
                Assert.True(missing.Count == 0, view.Key + ": " + string.Join(", ", missing));
            }
        }

        private static int Check(XElement element, Type context, List<string> missing)
        {
            var count = 0;
            // Child elements inherit this element's context, unless an ItemsSource binding here
            // switches it to the item type.
            var itemType = context;
            // Only attribute values that start with "{Binding" are read here. An element named
            // Binding is picked up separately, through its Path attribute.
            var paths = element.Attributes().Where(a => a.Value.StartsWith("{Binding")).Select(a => new { a.Name.LocalName, Path = PathOf(a.Value) }).ToList();
            if (element.Name.LocalName == "Binding")
                paths.Add(new { LocalName = "Binding", Path = (string)element.Attribute("Path") });
            foreach (var binding in paths.Where(p => p.Path != null))
            {
                count++;
                var type = Resolve(context, binding.Path);
                if (type == null)
                    missing.Add(binding.Path);
                else if (binding.LocalName == "ItemsSource")
                    itemType = type.GetInterfaces().Concat(new[] { type }).First(i => i.IsGenericType && i.GetGenericTypeDefinition() == typeof(IEnumerable<>)).GetGenericArguments()[0];
            }
            // DisplayMemberPath names a member of the item, so it is checked against itemType
            // rather than the outer context.
            var display = (string)element.Attribute("DisplayMemberPath");
            if (display != null && Resolve(itemType, display) == null)
                missing.Add(display);
            // The count includes every descendant, so a view counts as binding something if any
            // element at any depth has a binding.
            return count + element.Elements().Sum(child => Check(child, itemType, missing));
        }

        /// <summary>The path of "{Binding Path, ...}" or "{Binding Path=..., ...}"; null for bindings to other elements.</summary>
        private static string PathOf(string markup)
        {
            // Removes "{Binding" (8 characters) and the closing brace. For example, "{Binding
            // Name, Mode=TwoWay}" gives the parts "Name" and "Mode=TwoWay".
            var parts = markup.Substring(8, markup.Length - 9).Split(',').Select(p => p.Trim()).ToList();
            if (parts.Any(p => p.StartsWith("ElementName") || p.StartsWith("RelativeSource") || p.StartsWith("Source")))
                return null;
            // The path is the first part that has no "=" or starts with "Path=". A bare
            // "{Binding}" gives an empty string, which Resolve turns into the context type itself,
            // so it counts as resolved.
            return parts.Where(p => !p.Contains("=") || p.StartsWith("Path=")).Select(p => p.Replace("Path=", "")).FirstOrDefault(p => p.Length > 0) ?? "";
        }

        private static Type Resolve(Type type, string path)
        {
            foreach (var name in path.Split(new[] { '.' }, StringSplitOptions.RemoveEmptyEntries))
                type = type?.GetProperty(name)?.PropertyType;
            return type;
        }
    }
}
