/*
 * Exposes a COM component, found by its ProgID, through the IForskrivningsModul interface, passing
 * XML strings in and returning the component's XML string results. The COM object is created
 * lazily by the FmApi property and cached in _fmApi. Every interface method makes its late-bound
 * call through InvokeFm, which clears the cache on any failure so the next access creates a fresh
 * instance. IsFMApiAvailable checks whether the ProgID is registered without creating or touching
 * the cached object.
 */
using System;
using System.Runtime.InteropServices;
using Rallavik.ERecept.Interfaces;

namespace Rallavik.ERecept.Proxies
{
    public class ProxyForskrivningsModul : IForskrivningsModul
    {
        /// <summary>
        /// Same ProgID is used for creating the object and for the availability check, so both
        /// always refer to the same registration.
        /// </summary>
        private const string FmInterfaceId = "eResept.Forskrivningsmodul.1";

        /// <summary>
        /// Null until first access and set back to null after any failed call; being dynamic, each
        /// member name is resolved only when the call runs.
        /// </summary>
        private dynamic _fmApi;

        /// <summary>
        /// Get the FM interface assuming it is available, making it lazy loaded.
        /// </summary>
        private dynamic FmApi
        {
            get
            {
                if (_fmApi == null)
                {
                        // Passing true makes GetTypeFromProgID throw instead of returning null for
                        // an unregistered ProgID, so a missing component surfaces as an exception
                        // from the getter and, inside InvokeFm, goes through its catch blocks.
                        Type type = Type.GetTypeFromProgID(FmInterfaceId, true);
                        _fmApi = Activator.CreateInstance(type);
                }
                return _fmApi;
            }
        }

        /// <summary>
        /// Runs one late-bound call and, whatever fails, drops the cached object so the following
        /// FmApi access recreates it.
        /// </summary>
        private void InvokeFm(Action method)
        {
            try
            {
                method.Invoke();
            }
            catch (COMException e)
            {
                _fmApi = null;
                // Message is concatenated with no separator, and the original exception is kept as
                // the inner exception.
                throw new COMException("Unable to connect to the FM COM API. Connection lost" + e.Message, e);
            }
            catch (ArgumentException)
            {
                // Wrong number of arguments or xml is invalid.
                _fmApi = null;
                throw;
            }
            catch (Exception)
            {
                _fmApi = null;
                // Runs the delegate a second time against a newly created instance; if that run
                // throws, its exception escapes here, otherwise the original exception is rethrown
                // by the next line.
                method.Invoke();
                throw;
            }
        }

        #region IForskrivningsModul methods
        public string LesCave(string pXml)
        {
            // Action returns nothing, so the delegate writes the result into this captured local;
            // each method below follows the same pattern, and the return is reached only if
            // InvokeFm did not throw.
            string resultXml = null;
            InvokeFm(delegate()
                         {
                             resultXml = FmApi.LesCave(pXml);
                         });
            return resultXml;
        }

        public string LesVarslinger(string pXml)
        {
            string resultXml = null;
            InvokeFm(delegate()
            {
                resultXml = FmApi.LesVarslinger(pXml);
            });
            return resultXml;
        }

        public string LesTakst(string pXml)
        {
            string resultXml = null;
            InvokeFm(delegate()
            {
                resultXml = FmApi.LesTakst(pXml);
            });
            return resultXml;
        }

        public string LesVarerIBruk(string pXml)
        {
            string resultXml = null;
            InvokeFm(delegate()
            {
                resultXml = FmApi.LesVarerIBruk(pXml);
            });
            return resultXml;
        }

        public string SkrivBrukerInfo(string pXml)
        {
            string resultXml = null;
            InvokeFm(delegate()
            {
                resultXml = FmApi.SkrivBrukerInfo(pXml);
            });
            return resultXml;
        }

        public string SkrivCave(string pXml)
        {
            string resultXml = null;
            InvokeFm(delegate()
            {
                resultXml = FmApi.SkrivCave(pXml);
            });
            return resultXml;
        }

        public string SkrivKorrespondanseInfo(string pXml)
        {
            string resultXml = null;
            InvokeFm(delegate()
            {
                resultXml = FmApi.SkrivKorrespondanseInfo(pXml);
            });
            return resultXml;
        }

        public string StartPasient(string pXml)
        {
            string resultXml = null;
            InvokeFm(delegate()
            {
                resultXml = FmApi.StartPasient(pXml);
            });
            return resultXml;
        }

        public string StartInbox(string pXml)
        {
            string resultXml = null;
            InvokeFm(delegate()
            {
                resultXml = FmApi.StartInbox(pXml);
            });
            return resultXml;
        }

        public string LesAntallMeldingerForSignering(string pXml)
        {
            string resultXml = null;
            InvokeFm(delegate()
            {
                resultXml = FmApi.LesAntallMeldingerForSignering(pXml);
            });
            return resultXml;
        }

        public string LesSisteVibCaveOppdatering(string pXml)
        {
            string resultXml = null;
            InvokeFm(delegate()
            {
                resultXml = FmApi.LesSisteVibCaveOppdatering(pXml);
            });
            return resultXml;
        }

        public string Lukk(string pXml)
        {
            string resultXml = null;
            InvokeFm(delegate()
            {
                // Like every other call, this goes through FmApi, so after a reset it first
                // creates a new instance before calling Lukk on it.
                resultXml = FmApi.Lukk(pXml);
            });
            return resultXml;
        }

        public string SlaSammenPasienter(string pXml)
        {
            string resultXml = null;
            InvokeFm(delegate()
            {
                resultXml = FmApi.SlaSammenPasienter(pXml);
            });
            return resultXml;
        }
        #endregion IForskrivningsModul methods

        public bool IsFMApiAvailable()
        {
            // Only looks up the registration; no instance is created and _fmApi is left unchanged.
            Type type;
            try
            {
                type = Type.GetTypeFromProgID(FmInterfaceId, true);
            }
            catch (COMException)
            {
                // COMException is only thrown when type == null... https://msdn.microsoft.com/en-us/library/8hb60s83.aspx
                // means that FM is not installed.
                return false;
            }
            catch (ArgumentException)
            {
                return false;
            }
            // With throwOnError true a null type should not arrive here, but the check still maps
            // it to false.
            if (type == null)
            {
                return false;
            }
            return true;
        }
    }
}
