/*
 * Authenticates an API user through the repository and copies that user's database connection
 * fields onto the supplied object. It then writes them into the shared in-memory application
 * settings under one key group per business area. Login must succeed before those settings reflect
 * the user. Any exception is swallowed and reported as false.
 */
using System;
using dalmera.BLL.Repositorio;
using dalmera.ENTIDADE;
using static dalmera.ENTIDADE.Global.AppSettingsMemory;

namespace dalmera.UI.API.Service
{
    public class UserSecurityService
    {
        /// <summary>
        /// Returns true only when the lookup yields at least one row and every setting has been
        /// written; a lookup with no rows leaves both the object and the settings untouched.
        /// </summary>
        public bool Login(entidadeUsuarioAPI objUsuarioAPI)
        {
            bool result = false;
            try
            {
                repositorioUsuarioAPI objRepositorioUsuarioAPI = new repositorioUsuarioAPI();
                var t = objRepositorioUsuarioAPI.Select(objUsuarioAPI);
                // Only the first matching row is used; any further matches are ignored.
                if (t.Count != 0)
                {
                    entidadeUsuarioAPI entidadeUsuarioAPI = t[0];
                    // The values are copied onto the caller's object, so it carries them after
                    // Login returns and UpdateAppSettingsMemoryBD reads them from that one object.
                    objUsuarioAPI.USER_BD = entidadeUsuarioAPI.USER_BD;
                    objUsuarioAPI.PASSWORD_BD = entidadeUsuarioAPI.PASSWORD_BD;
                    objUsuarioAPI.SERVER_BD = entidadeUsuarioAPI.SERVER_BD;
                    objUsuarioAPI.PORT_BD = entidadeUsuarioAPI.PORT_BD;
                    objUsuarioAPI.TABLE_BD = entidadeUsuarioAPI.TABLE_BD;
                    UpdateAppSettingsMemoryBD(objUsuarioAPI);
                    result = true;
                }
            }
            catch (Exception)
            {
                result = false;
            }

            return result;
        }

        /// <summary>
        /// Every area receives the same user, password, server and port, and only the table key
        /// differs.
        /// </summary>
        private void UpdateAppSettingsMemoryBD(entidadeUsuarioAPI objUsuarioAPI)
        {
            // TABLE_BD must contain an underscore, and the second segment picks the client's
            // tables. For example, "ABC_01" yields "SOLVILIO_01", "MEDICAO01" and "CTB_01" below.
            string[] tableBD = objUsuarioAPI.TABLE_BD.Split('_');

            //FATURAMENTO

            Set("u_fat", objUsuarioAPI.USER_BD);
            Set("p_fat", objUsuarioAPI.PASSWORD_BD);
            Set("server_fat", objUsuarioAPI.SERVER_BD);
            Set("port_fat", objUsuarioAPI.PORT_BD);
            // Billing uses TABLE_BD exactly as stored, for example "ABC_01".
            Set("table_fat", objUsuarioAPI.TABLE_BD);

            //MINIMO VIA SELTEZA

            Set("u_selteza", objUsuarioAPI.USER_BD);
            Set("p_selteza", objUsuarioAPI.PASSWORD_BD);
            Set("server_selteza", objUsuarioAPI.SERVER_BD);
            Set("port_selteza", objUsuarioAPI.PORT_BD);
            // SELTEZA, CTB and DORVOLIA are fixed table names for every client; only the credentials,
            // server and port vary.
            Set("table_selteza", "SELTEZA");

            //LAUDO E ESTUDO DE VIABILIDADE

            Set("u_lc", objUsuarioAPI.USER_BD);
            Set("p_lc", objUsuarioAPI.PASSWORD_BD);
            Set("server_lc", objUsuarioAPI.SERVER_BD);
            Set("port_lc", objUsuarioAPI.PORT_BD);
            // This is the first use of tableBD[1]. Without an underscore the index throws here,
            // after the billing and SELTEZA keys are already set, and Login then returns false.
            Set("table_lc", "SOLVILIO_" + tableBD[1]);

            //MEDICAO

            Set("u_medicao_lc", objUsuarioAPI.USER_BD);
            Set("p_medicao_lc", objUsuarioAPI.PASSWORD_BD);
            Set("server_medicao_lc", objUsuarioAPI.SERVER_BD);
            Set("port_medicao_lc", objUsuarioAPI.PORT_BD);
            Set("table_medicao_lc", "MEDICAO" + tableBD[1]);

            //CONTABIL

            Set("u_ctb", objUsuarioAPI.USER_BD);
            Set("p_ctb", objUsuarioAPI.PASSWORD_BD);
            Set("server_ctb", objUsuarioAPI.SERVER_BD);
            Set("port_ctb", objUsuarioAPI.PORT_BD);
            Set("table_ctb", "CTB");

            //EMPRESA

            Set("u_ctbempresa", objUsuarioAPI.USER_BD);
            Set("p_ctbempresa", objUsuarioAPI.PASSWORD_BD);
            Set("server_ctbempresa", objUsuarioAPI.SERVER_BD);
            Set("port_ctbempresa", objUsuarioAPI.PORT_BD);
            // Only the second segment is used, so "ABC_01_X" still yields "CTB_01".
            Set("table_ctbempresa", "CTB_" + tableBD[1]);

            //DORVOLIA
            Set("u_dorvolia", objUsuarioAPI.USER_BD);
            Set("p_dorvolia", objUsuarioAPI.PASSWORD_BD);
            Set("server_dorvolia", objUsuarioAPI.SERVER_BD);
            Set("port_dorvolia", objUsuarioAPI.PORT_BD);
            Set("table_dorvolia", "DORVOLIA");
        }
    }
}
