/*
 * Shows a dialogue together with its chain of parent dialogues in a list. Bind puts the given
 * dialogue first, then fetches each parent by its parent GUID through a DialogueController and
 * appends it, stopping when a dialogue has no parent reference or a lookup returns null. The
 * finished list, ordered from the given dialogue back toward the earliest ancestor, becomes the
 * list control's item source.
 */
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.Entities;
using System;
using System.Collections.Generic;
using System.Windows.Controls;

namespace Rallavik.UI.Wpf.UserControls
{
    /// <summary>
    /// Interaction logic for ctrlDialogueHistory.xaml
    /// </summary>
    public partial class ctrlDialogueHistory
    {

        public ctrlDialogueHistory()
        {
            InitializeComponent();
            Translate();
        }

        public void Bind(Dialogue dialogue)
        {
            LoadDialogueHistory(dialogue);
        }

        private void Translate()
        {
            lblHeader.Content = Properties.Resources.ctrlDialogueHistory_Content_lblHeader;
        }

        private void LoadDialogueHistory(Dialogue dialogue)
        {
            var dialogueController = new DialogueController();
            var listOfDialogue = new List<Dialogue>();

            bool hasParent = false;
            Dialogue tempDialogue = null;

            // FromXmlToString is called on every dialogue before it is listed, both the given one
            // and each fetched parent.
            dialogue.FromXmlToString(dialogue);
            listOfDialogue.Add(dialogue);

            if (dialogue.RefToParentGUID.HasValue)
            {
                Guid? parentGUID = dialogue.RefToParentGUID.Value;
                hasParent = true;

                // Example: A points to B and B to C, which has no parent, so the list becomes [A,
                // B, C].
                while (hasParent)
                {
                    tempDialogue = dialogueController.GetDialogue((Guid)parentGUID);
                    if (tempDialogue != null)
                    {
                        tempDialogue.FromXmlToString(tempDialogue);
                        listOfDialogue.Add(tempDialogue);
                        hasParent = tempDialogue.RefToParentGUID.HasValue;
                        if (hasParent) { parentGUID = tempDialogue.RefToParentGUID; }
                    }
                    else
                    {
                        hasParent = false;
                    }
                }
            }

            // A new list is assigned on each call, so calling Bind again replaces the previous
            // history rather than adding to it.
            listDialogue.ItemsSource = listOfDialogue;
        }
    }
}
