// Stand-in for LMAntidoteWRP9 (outside code not available here): the program's wrapper around
// the Antidote spell-checker, which is not installed here. The wrappers are created and closed
// as usual; FormApp finds the checker missing (its registry check) and takes its own
// not-installed path, so no tool is ever launched through them.
namespace LMAntidoteWRP9
{
    public interface CLMAntidoteObjectMgr
    {
        /// <summary>Counts the page's objects the checker would read.</summary>
        void CountObjectforAntidote();
    }

    public interface CLMAntidoteApp
    {
        /// <summary>Opens a checker tool ("Correcteur", "Famille", ...) on the objects of mgr.</summary>
        void LanceOutil(string tool, CLMAntidoteObjectMgr mgr);

        /// <summary>Ends the checker session when the program closes.</summary>
        void ClientApiEnFermeture(CLMAntidoteObjectMgr mgr);
    }

    public class CLMAntidoteObjectMgrClass : CLMAntidoteObjectMgr
    {
        private int kernel;

        /// <summary>The wrapped kernel of the active page (FormDocument calls it late-bound).</summary>
        public void SetKernel(int idobj)
        {
            kernel = idobj;
        }

        /// <summary>No checker is installed, so there are no objects to hand to it.</summary>
        public void CountObjectforAntidote()
        {
        }
    }

    public class CLMAntidoteAppClass : CLMAntidoteApp
    {
        /// <summary>The checker is not installed: no tool opens.</summary>
        public void LanceOutil(string tool, CLMAntidoteObjectMgr mgr)
        {
        }

        /// <summary>No session was opened, so there is nothing to end.</summary>
        public void ClientApiEnFermeture(CLMAntidoteObjectMgr mgr)
        {
        }
    }
}
